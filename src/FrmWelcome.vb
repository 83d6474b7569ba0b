''' <summary>
''' Has no code of its own; the borderless picture layout comes from its designer part.
''' </summary>
Public Class FrmWelcome

End Class
