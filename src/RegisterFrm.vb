''' <summary>
''' Declares a public class that adds no members, state or behavior here.
''' </summary>
Public Class RegisterFrm

End Class
