Partial Class dictionary
    Inherits Forms.FormTest

End Class
