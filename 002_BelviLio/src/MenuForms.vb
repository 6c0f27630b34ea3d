' The forms that MainForm's menu items open and that the program lacks. Their callers only
' create them and call ShowDialog, so each stands here in its plainest form: an empty window.

Public Class ScreenForm05
    Inherits Form
End Class

Public Class ScreenForm06
    Inherits Form
End Class

Public Class ScreenForm08
    Inherits Form
End Class

Public Class ScreenForm09
    Inherits Form
End Class

Public Class ScreenForm12
    Inherits Form
End Class

Public Class ScreenForm16
    Inherits Form
End Class

Public Class ScreenForm18
    Inherits Form
End Class

Public Class ScreenForm27
    Inherits Form
End Class

Public Class ScreenForm33
    Inherits Form
End Class

Public Class ScreenForm36
    Inherits Form
End Class

Public Class ScreenForm43
    Inherits Form
End Class

Public Class ScreenForm45
    Inherits Form
End Class

Public Class ScreenForm48
    Inherits Form
End Class

Public Class ScreenForm50
    Inherits Form
End Class

Public Class ScreenForm52
    Inherits Form
End Class

Public Class ScreenForm54
    Inherits Form
End Class

Public Class BackgroundWorkForm
    Inherits Form
End Class

Public Class LookupForm
    Inherits Form
End Class

Public Class WaitingForm
    Inherits Form
End Class

Public Class StartupForm
    Inherits Form
End Class

Public Class ProcessingForm
    Inherits Form
End Class

Public Class PaymentSettingsForm
    Inherits Form
End Class

Public Class ChangeNameForm
    Inherits Form
End Class

Public Class ConfirmationForm
    Inherits Form
End Class
