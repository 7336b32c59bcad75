''' <summary>
''' Declares an empty public class that holds no fields, state or behavior.
''' </summary>
Public Class Template_F0501MT

End Class
