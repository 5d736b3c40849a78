''' <summary>
''' Code-behind page with no members; the account button in Unotex1 shows a new instance of it in
''' its frame.
''' </summary>
Public Class DisplayUser

End Class
