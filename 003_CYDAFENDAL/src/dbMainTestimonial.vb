' Reads and writes testimonial records through stored procedures using the Enterprise Library data
' block, and maps each result row into an entMainTestimonial object. Every method opens its own
' Database from the connection name held in strMainConnString, builds a stored-procedure command
' and adds its parameters by name. It then either walks an IDataReader or runs a non-query. Saving
' is split into three steps: SaveItemPage1 inserts or updates the headline fields and yields the
' record ID, and SaveItemPage2 and SaveItemPage3 need that ID to update the text and image fields.
' Read methods rethrow failures, while delete and the later save steps report failure through
' their return value.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Practices.EnterpriseLibrary.Data.Sql
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.Data.Common

Imports CYDAFEN.Entities

Public Class dbMainTestimonial
  ''' <summary>
  ''' This is a name that DatabaseFactory.CreateDatabase looks up in the application configuration,
  ''' not a connection string itself, and every method here uses it.
  ''' </summary>
  Private Shared strMainConnString As String = "MainConnString"

  ''' <summary>
  ''' Returns one entity per row from the admin list procedure, in reader order. The WHERE and ORDER
  ''' BY texts go to the procedure as plain string parameters, so their content must be whatever
  ''' that procedure accepts. An intLimit of zero or less means no limit.
  ''' </summary>
  Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String, Optional ByVal intLimit As Integer = 0) As List(Of entMainTestimonial)
    Dim result As New List(Of entMainTestimonial)
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim myReader As IDataReader

    Try
      Dim myCommand As DbCommand = db.GetStoredProcCommand("MainAdminTestimonialGetAll")
      Using myCommand
        db.AddInParameter(myCommand, "WHEREclause", DbType.String, strWHEREclause)
        db.AddInParameter(myCommand, "ORDERBYclause", DbType.String, strORDERBYclause)
        ' For intLimit = 5 the LIMIT parameter becomes " LIMIT 5", with a leading space. For 0 or
        ' a negative value it is an empty string, so the parameter is supplied in both cases.
        If intLimit > 0 Then
          db.AddInParameter(myCommand, "LIMIT", DbType.String, " LIMIT " & intLimit)
        Else
          db.AddInParameter(myCommand, "LIMIT", DbType.String, "")
        End If

        myReader = db.ExecuteReader(myCommand)
        While myReader.Read()
          Dim caseDate As String
          ' Convert.ToString turns a DBNull date into an empty string, so a missing CaseStudyDate
          ' leaves the property Nothing. Any other value is parsed with CDate and written back in
          ' the current culture's short date form.
          If Convert.ToString(myReader("CaseStudyDate")) = "" Then
            caseDate = Nothing
          Else
            caseDate = FormatDateTime(CDate(Convert.ToString(myReader("CaseStudyDate"))), DateFormat.ShortDate)
          End If

          With result
            ' CreatedDate has no empty check, so a null CreatedDate reaches CDate as an empty
            ' string, the conversion throws and the whole read ends. isTestimonial is set to True
            ' for every row, whatever the data says.
            .Add(New entMainTestimonial With {.CaseStudyID = Convert.ToInt32(myReader("CaseStudyID")), _
                                            .CaseStudyHeadline = Convert.ToString(myReader("CaseStudyHeadline")), _
                                            .CaseStudySummary = Convert.ToString(myReader("CaseStudySummary")), _
                                            .CaseStudyText = Convert.ToString(myReader("CaseStudyText")), _
                                            .CaseStudyDate = caseDate, _
                                            .ThumbImage = Convert.ToString(myReader("CaseStudyThumbImage")), _
                                            .MainImage = Convert.ToString(myReader("CaseStudyMainImage")), _
                                            .Testimonial = Convert.ToString(myReader("Testimonial")), _
                                            .TestimonialSignature = Convert.ToString(myReader("TestimonialSignature")), _
                                            .Active = Convert.ToString(myReader("Active")), _
                                            .Deleted = Convert.ToString(myReader("Deleted")), _
                                            .isTestimonial = True, _
                                            .CreatedDate = FormatDateTime(CDate(Convert.ToString(myReader("CreatedDate"))), DateFormat.ShortDate)})
          End With
        End While
        ' The reader is closed only on the normal path. The Using block disposes the command
        ' either way.
        myReader.Close()
      End Using

    Catch ex As Exception
      ' Rethrows, so callers see any database or conversion failure and no partial list is
      ' returned.
      Throw ex
    End Try

    Return result
  End Function

  ''' <summary>
  ''' Uses the same row mapping as GetAll, but the argument is sent as the procedure's
  ''' CaseStudyPagesID parameter to filter the rows.
  ''' </summary>
  Public Function GetTestimonialByTestimonialPage(ByVal testimonialPagesID As Integer) As List(Of entMainTestimonial)
    Dim result As New List(Of entMainTestimonial)
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim myReader As IDataReader
    Dim caseDate As String

    Try
      Dim myCommand As DbCommand = db.GetStoredProcCommand("MainGetCaseStudy_TestimonialPages")
      Using myCommand
        db.AddInParameter(myCommand, "CaseStudyPagesID", DbType.Int32, testimonialPagesID)

        myReader = db.ExecuteReader(myCommand)
        While myReader.Read()
          ' A fresh entity is created for each row, so list entries are independent. caseDate is
          ' declared outside the loop but is reassigned on every row before use.
          Dim row As New entMainTestimonial
          With row
            If Convert.ToString(myReader("CaseStudyDate")) = "" Then
              caseDate = Nothing
            Else
              caseDate = FormatDateTime(CDate(Convert.ToString(myReader("CaseStudyDate"))), DateFormat.ShortDate)
            End If
            .CaseStudyID = Convert.ToInt32(myReader("CaseStudyID"))
            .CaseStudyHeadline = Convert.ToString(myReader("CaseStudyHeadline"))
            .CaseStudySummary = Convert.ToString(myReader("CaseStudySummary"))
            .CaseStudyText = Convert.ToString(myReader("CaseStudyText"))
            .CaseStudyDate = caseDate
            .ThumbImage = Convert.ToString(myReader("CaseStudyThumbImage"))
            .MainImage = Convert.ToString(myReader("CaseStudyMainImage"))
            .Testimonial = Convert.ToString(myReader("Testimonial"))
            .TestimonialSignature = Convert.ToString(myReader("TestimonialSignature"))
            .Active = Convert.ToString(myReader("Active"))
            .Deleted = Convert.ToString(myReader("Deleted"))
            .isTestimonial = True
            .CreatedDate = FormatDateTime(CDate(Convert.ToString(myReader("CreatedDate"))), DateFormat.ShortDate)
          End With
          result.Add(row)
        End While
        myReader.Close()
      End Using

    Catch ex As Exception
      Throw ex
    End Try

    Return result
  End Function

  ''' <summary>
  ''' Loads one record by ID. The loop writes into the same result object, so if the procedure
  ''' returns several rows the last one wins. If it returns none, the caller gets a new
  ''' entMainTestimonial with its default property values rather than Nothing.
  ''' </summary>
  Public Function GetItem(ByVal intCaseStudyID As Integer) As entMainTestimonial
    Dim result As New entMainTestimonial
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim myReader As IDataReader

    Try
      Dim myCommand As DbCommand = db.GetStoredProcCommand("MainAdminTestimonialGet")
      Using myCommand
        db.AddInParameter(myCommand, "CaseStudyID", DbType.Int32, intCaseStudyID)

        myReader = db.ExecuteReader(myCommand)
        While myReader.Read()
          Dim caseDate As String
          If Convert.ToString(myReader("CaseStudyDate")) = "" Then
            caseDate = Nothing
          Else
            caseDate = FormatDateTime(CDate(Convert.ToString(myReader("CaseStudyDate"))), DateFormat.ShortDate)
          End If

          With result
            .CaseStudyID = Convert.ToInt32(myReader("CaseStudyID"))
            .CaseStudyHeadline = Convert.ToString(myReader("CaseStudyHeadline"))
            .CaseStudySummary = Convert.ToString(myReader("CaseStudySummary"))
            .CaseStudyText = Convert.ToString(myReader("CaseStudyText"))
            .CaseStudyDate = caseDate
            .ThumbImage = Convert.ToString(myReader("CaseStudyThumbImage"))
            .MainImage = Convert.ToString(myReader("CaseStudyMainImage"))
            .Testimonial = Convert.ToString(myReader("Testimonial"))
            .TestimonialSignature = Convert.ToString(myReader("TestimonialSignature"))
            .Active = Convert.ToString(myReader("Active"))
            .Deleted = Convert.ToString(myReader("Deleted"))
            .isTestimonial = True
            .CreatedDate = FormatDateTime(CDate(Convert.ToString(myReader("CreatedDate"))), DateFormat.ShortDate)

            ' This is the only read here that maps CaseStudyType into TestimonialType; the other
            ' reads leave it unset.
            .TestimonialType = Convert.ToString(myReader("CaseStudyType"))

          End With
        End While
        myReader.Close()
      End Using

      Return result
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Deletes by ID and passes the acting user to the procedure. Returns True once the procedure
  ''' runs without error and False on any exception, which is swallowed. True does not show whether
  ''' a row actually matched.
  ''' </summary>
  Public Function DeleteItem(ByVal intTestimonialID As Integer, ByVal intUserID As Integer) As Boolean
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)

    Try
      Using myCommand As DbCommand = db.GetStoredProcCommand("MainAdminTestimonialDelete")
        db.AddInParameter(myCommand, "CaseStudyID", DbType.Int32, intTestimonialID)
        db.AddInParameter(myCommand, "UserID", DbType.Int32, intUserID)

        db.ExecuteNonQuery(myCommand)
      End Using

      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' First save step. An ID of 0 selects the insert procedure and any other value selects the
  ''' update procedure. Returns the new ID from the insert's output parameter, or the ID passed in
  ''' for an update. There is no Catch, so database errors reach the caller, but Finally still
  ''' disposes the command.
  ''' </summary>
  Public Function SaveItemPage1(ByVal intCaseStudyID As Integer, _
                                ByVal strHeadline As String, _
                                ByVal strCaseStudySummary As String, _
                                ByVal strDate As String, _
                                ByVal intActive As Integer, _
                                ByVal intUserID As Integer, _
                                ByVal testimonialType As Integer _
                             ) As Integer

    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim strStoredProcedure As String = ""
    If intCaseStudyID = 0 Then
      strStoredProcedure = "MainAdminTestimonialINSERT1"
    Else
      strStoredProcedure = "MainAdminTestimonialUPDATE1"
    End If
    Dim myCommand As DbCommand = db.GetStoredProcCommand(strStoredProcedure)

    Dim strNewID As String
    Try
      ' The insert procedure gets no CaseStudyID; the update procedure uses it to find its row.
      If intCaseStudyID <> 0 Then
        db.AddInParameter(myCommand, "CaseStudyID", DbType.Int32, intCaseStudyID)
      End If
      db.AddInParameter(myCommand, "CaseStudyHeadline", DbType.String, strHeadline)
      ' The summary sent to the procedure is always the literal text "Testimonial".
      db.AddInParameter(myCommand, "CaseStudySummary", DbType.String, "Testimonial")
      ' An empty date string becomes DBNull, so the column is stored as null. Any other text is
      ' sent as a DateTime parameter and must convert to a date, or the call fails.
      If strDate = "" Then
        db.AddInParameter(myCommand, "CaseStudyDate", DbType.DateTime, DBNull.Value)
      Else
        db.AddInParameter(myCommand, "CaseStudyDate", DbType.DateTime, strDate)
      End If
      db.AddInParameter(myCommand, "Active", DbType.Int16, intActive)
      db.AddInParameter(myCommand, "UserID", DbType.Int32, intUserID)
      db.AddInParameter(myCommand, "CaseStudyType", DbType.Int32, testimonialType)
      ' Both image parameters are sent empty at this step. The image values are supplied
      ' separately through SaveItemPage3.
      db.AddInParameter(myCommand, "Thumbimage", DbType.String, "")
      db.AddInParameter(myCommand, "mainimage", DbType.String, "")


      ' Only the insert declares the NewID output, and only the insert path reads it back after
      ' execution.
      If intCaseStudyID = 0 Then
        db.AddOutParameter(myCommand, "NewID", DbType.Int32, 255)
      End If

      db.ExecuteNonQuery(myCommand)

      If intCaseStudyID = 0 Then
        ' The output value is put into a String and then implicitly converted to the Integer
        ' return type; an output of 42 comes back as 42.
        strNewID = db.GetParameterValue(myCommand, "NewID")
        Return strNewID
      Else
        Return intCaseStudyID
      End If
    Finally
      ' Runs on success and on exception alike, because the command is disposed by hand here
      ' rather than by Using.
      If Not myCommand Is Nothing Then
        myCommand.Dispose()
      End If
    End Try
  End Function

  ''' <summary>
  ''' Calls the categories-delete procedure for the given record. Returns 1 on success and 0 on any
  ''' exception, which is swallowed.
  ''' </summary>
  Public Function SaveItemPage1Categories(ByVal intCaseStudyID As Integer, _
                             ByVal intUserID As Integer _
                          ) As Integer
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)

    Try
      Using myCommand As DbCommand = db.GetStoredProcCommand("MainAdminTestimonialUPDATE1CategoriesDELETE")
        db.AddInParameter(myCommand, "CaseStudyID", DbType.Int32, intCaseStudyID)
        db.ExecuteNonQuery(myCommand)
      End Using

      Return 1
    Catch ex As Exception
      Return 0
    End Try
  End Function

  ''' <summary>
  ''' Second save step: updates the body text, testimonial quote and signature on an existing
  ''' record, so intCaseStudyID must already exist, such as the value SaveItemPage1 returned.
  ''' Returns 1 on success and 0 on any exception.
  ''' </summary>
  Public Function SaveItemPage2(ByVal intCaseStudyID As Integer, _
                                ByVal strCaseStudyText As String, _
                                ByVal testimonial As String, _
                                ByVal testimonialSignature As String, _
                                ByVal intUserID As Integer _
                             ) As Integer

    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim strStoredProcedure As String = ""

    strStoredProcedure = "MainAdminTestimonialUPDATE2"

    Try
      Using myCommand As DbCommand = db.GetStoredProcCommand(strStoredProcedure)
        db.AddInParameter(myCommand, "CaseStudyID", DbType.Int32, intCaseStudyID)
        db.AddInParameter(myCommand, "CaseStudyText", DbType.String, strCaseStudyText)
        db.AddInParameter(myCommand, "Testimonial", DbType.String, testimonial)
        db.AddInParameter(myCommand, "TestimonialSignature", DbType.String, testimonialSignature)
        db.AddInParameter(myCommand, "UserID", DbType.Int32, intUserID)
        ' isTestimonial is always sent as True, which matches how every read here sets the flag.
        db.AddInParameter(myCommand, "isTestimonial", DbType.Boolean, True)

        db.ExecuteNonQuery(myCommand)
      End Using
      Return 1
    Catch ex As Exception
      Return 0
    End Try
  End Function

  ''' <summary>
  ''' Third save step: stores the main and thumbnail image values for an existing record, with the
  ''' same 1 or 0 result as SaveItemPage2.
  ''' </summary>
  Public Function SaveItemPage3(ByVal intCaseStudyID As Integer, _
                                ByVal strMainImage As String, _
                                ByVal strThumbnail As String, _
                                ByVal intUserID As Integer _
                             ) As Integer

    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim strStoredProcedure As String = ""

    strStoredProcedure = "MainAdminTestimonialUPDATE3"

    Try
      Using myCommand As DbCommand = db.GetStoredProcCommand(strStoredProcedure)
        db.AddInParameter(myCommand, "CaseStudyID", DbType.Int32, intCaseStudyID)
        db.AddInParameter(myCommand, "MainImage", DbType.String, strMainImage)
        db.AddInParameter(myCommand, "ThumbImage", DbType.String, strThumbnail)
        db.AddInParameter(myCommand, "UserID", DbType.Int32, intUserID)
        db.AddInParameter(myCommand, "isTestimonial", DbType.Boolean, True)

        db.ExecuteNonQuery(myCommand)
      End Using

      Return 1
    Catch ex As Exception
      Return 0
    End Try
  End Function

  ''' <summary>
  ''' Fetches one testimonial by type. As in GetItem, the last row read wins and an empty result
  ''' gives a default entity. MainImage and CreatedDate are not mapped here.
  ''' </summary>
  Public Function GetItemSideBar(ByVal CaseStudyType As Integer) As entMainTestimonial
    Dim result As New entMainTestimonial
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim myReader As IDataReader

    Try
      Dim myCommand As DbCommand = db.GetStoredProcCommand("MainTestimonialGetByType")
      Using myCommand
        db.AddInParameter(myCommand, "CaseStudyType", DbType.Int32, CaseStudyType)

        myReader = db.ExecuteReader(myCommand)
        While myReader.Read()
          Dim caseDate As String
          If Convert.ToString(myReader("CaseStudyDate")) = "" Then
            caseDate = Nothing
          Else
            caseDate = FormatDateTime(CDate(Convert.ToString(myReader("CaseStudyDate"))), DateFormat.ShortDate)
          End If

          With result
            .CaseStudyID = Convert.ToInt32(myReader("CaseStudyID"))
            .CaseStudyHeadline = Convert.ToString(myReader("CaseStudyHeadline"))
            .CaseStudySummary = Convert.ToString(myReader("CaseStudySummary"))
            .CaseStudyText = Convert.ToString(myReader("CaseStudyText"))
            .CaseStudyDate = caseDate
            .ThumbImage = Convert.ToString(myReader("CaseStudyThumbImage"))
            .Active = Convert.ToString(myReader("Active"))
            .Deleted = Convert.ToString(myReader("Deleted"))
            .Testimonial = Convert.ToString(myReader("Testimonial"))
            .TestimonialSignature = Convert.ToString(myReader("TestimonialSignature"))
            .isTestimonial = True

          End With
        End While
        myReader.Close()
      End Using

      Return result
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Uses the same single-entity mapping as GetItemSideBar, filtered by both type and product ID.
  ''' </summary>
  Public Function GetItemSideBar_Product(ByVal TestimonialType As Integer, ByVal productID As Integer) As entMainTestimonial
    Dim result As New entMainTestimonial
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim myReader As IDataReader

    Try
      Dim myCommand As DbCommand = db.GetStoredProcCommand("MainTestimonialGetByProductAndType")
      Using myCommand
        ' These parameters are named Type and productID, not CaseStudyType, so they must match
        ' this procedure's own parameter names.
        db.AddInParameter(myCommand, "Type", DbType.Int32, TestimonialType)
        db.AddInParameter(myCommand, "productID", DbType.Int32, productID)

        myReader = db.ExecuteReader(myCommand)
        While myReader.Read()
          Dim caseDate As String
          If Convert.ToString(myReader("CaseStudyDate")) = "" Then
            caseDate = Nothing
          Else
            caseDate = FormatDateTime(CDate(Convert.ToString(myReader("CaseStudyDate"))), DateFormat.ShortDate)
          End If

          With result
            .CaseStudyID = Convert.ToInt32(myReader("CaseStudyID"))
            .CaseStudyHeadline = Convert.ToString(myReader("CaseStudyHeadline"))
            .CaseStudySummary = Convert.ToString(myReader("CaseStudySummary"))
            .CaseStudyText = Convert.ToString(myReader("CaseStudyText"))
            .CaseStudyDate = caseDate
            .ThumbImage = Convert.ToString(myReader("CaseStudyThumbImage"))
            .Testimonial = Convert.ToString(myReader("Testimonial"))
            .TestimonialSignature = Convert.ToString(myReader("TestimonialSignature"))
            .Active = Convert.ToString(myReader("Active"))
            .Deleted = Convert.ToString(myReader("Deleted"))
            .isTestimonial = True

          End With
        End While
        myReader.Close()
      End Using

      Return result
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Takes no parameters, so the procedure alone decides which row comes back. The mapping and the
  ''' empty-result behavior match GetItemSideBar.
  ''' </summary>
  Public Function GetItemSideBar_Random() As entMainTestimonial
    Dim result As New entMainTestimonial
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim myReader As IDataReader

    Try
      Dim myCommand As DbCommand = db.GetStoredProcCommand("MainTestimonialGetRandomForSidebar")
      Using myCommand
        myReader = db.ExecuteReader(myCommand)
        While myReader.Read()
          Dim caseDate As String
          If Convert.ToString(myReader("CaseStudyDate")) = "" Then
            caseDate = Nothing
          Else
            caseDate = FormatDateTime(CDate(Convert.ToString(myReader("CaseStudyDate"))), DateFormat.ShortDate)
          End If

          With result
            .CaseStudyID = Convert.ToInt32(myReader("CaseStudyID"))
            .CaseStudyHeadline = Convert.ToString(myReader("CaseStudyHeadline"))
            .CaseStudySummary = Convert.ToString(myReader("CaseStudySummary"))
            .CaseStudyText = Convert.ToString(myReader("CaseStudyText"))
            .CaseStudyDate = caseDate
            .ThumbImage = Convert.ToString(myReader("CaseStudyThumbImage"))
            .Testimonial = Convert.ToString(myReader("Testimonial"))
            .TestimonialSignature = Convert.ToString(myReader("TestimonialSignature"))
            .Active = Convert.ToString(myReader("Active"))
            .Deleted = Convert.ToString(myReader("Deleted"))
            .isTestimonial = True

          End With
        End While
        myReader.Close()
      End Using

      Return result
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Returns a list for one type. Unlike the other list reads it does not map Testimonial or
  ''' TestimonialSignature, so those keep the entity defaults.
  ''' </summary>
  Public Function GetItemsByType(ByVal testimonialType As Integer) As List(Of entMainTestimonial)
    Dim result As New List(Of entMainTestimonial)
    Dim db As Database
    db = DatabaseFactory.CreateDatabase(strMainConnString)
    Dim myReader As IDataReader

    Try
      Dim myCommand As DbCommand = db.GetStoredProcCommand("MainCaseStudyGetByTypeList")
      Using myCommand
        db.AddInParameter(myCommand, "CaseStudyType", DbType.Int32, testimonialType)

        myReader = db.ExecuteReader(myCommand)
        While myReader.Read()
          Dim row As New entMainTestimonial
          With row
            Dim caseDate As String
            If Convert.ToString(myReader("CaseStudyDate")) = "" Then
              caseDate = Nothing
            Else
              caseDate = FormatDateTime(CDate(Convert.ToString(myReader("CaseStudyDate"))), DateFormat.ShortDate)
            End If
            .CaseStudyID = Convert.ToInt32(myReader("CaseStudyID"))
            .CaseStudyHeadline = Convert.ToString(myReader("CaseStudyHeadline"))
            .CaseStudySummary = Convert.ToString(myReader("CaseStudySummary"))
            .CaseStudyText = Convert.ToString(myReader("CaseStudyText"))
            .CaseStudyDate = caseDate
            .ThumbImage = Convert.ToString(myReader("CaseStudyThumbImage"))
            .MainImage = Convert.ToString(myReader("CaseStudyMainImage"))
            .Active = Convert.ToString(myReader("Active"))
            .Deleted = Convert.ToString(myReader("Deleted"))
            ' As in GetAll, a null CreatedDate makes CDate throw, which aborts the whole list.
            .CreatedDate = FormatDateTime(CDate(Convert.ToString(myReader("CreatedDate"))), DateFormat.ShortDate)
            .isTestimonial = True
          End With
          result.Add(row)
        End While
        myReader.Close()
      End Using

      Return result
    Catch ex As Exception
      Throw ex
    End Try
  End Function

End Class
