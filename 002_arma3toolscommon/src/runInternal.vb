''' <summary>
''' Declares an empty public class with no members.
''' </summary>
Public Class runInternal


End Class
