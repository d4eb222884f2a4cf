''' <summary>
''' Declares a public class whose body defines no fields, methods or behavior.
''' </summary>
Public Class foFeedback

End Class
