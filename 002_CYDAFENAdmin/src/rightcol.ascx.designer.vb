Option Strict On
Option Explicit On


Partial Public Class rightcol
End Class
