''' <summary>Shows the abou41 picture.</summary>
Public Class About

End Class
