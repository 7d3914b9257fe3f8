''' <summary>
''' Empty public class that declares no members, fields or behaviour.
''' </summary>
Public Class clsGlobal

End Class
