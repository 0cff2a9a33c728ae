''' <summary>
''' Declares the HelpTutorial class, which has no members or logic here.
''' </summary>
Public Class HelpTutorial

End Class
