''' <summary>
''' Declares a public class with no members.
''' </summary>
Public Class clsContacts

End Class
