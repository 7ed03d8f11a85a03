/*
 * Declares an empty public class that holds no state.
 */
namespace CYDAFEN.Entities
{
    public class Class1
    {
    }
}
