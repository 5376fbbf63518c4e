''' <summary>
''' Declares a form class whose body holds no members.
''' </summary>
Public Class FormMyNumberHaiki

End Class
