' The library's controls: each is the Windows Forms control it extends.
Public Class cjButton
    Inherits Button
End Class

Public Class cjCheckBox
    Inherits CheckBox
End Class

Public Class cjEditBox
    Inherits RichTextBox
End Class

Public Class cjLabel
    Inherits Label
End Class

Public Class cjTextBox
    Inherits TextBox
End Class

Public Class cjPanel
    Inherits Panel
End Class

Public Class cjRadioButton
    Inherits RadioButton
End Class

Public Class cjSplitCont
    Inherits SplitContainer
End Class
