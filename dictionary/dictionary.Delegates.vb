' Declares two delegate signatures for the dictionary form: a Sub taking a Boolean, and a Boolean
' Function.
Partial Class dictionary
    Inherits Forms.FormTest

    Public Delegate Sub CheckUpdateDelegate(ByVal [async] As Boolean)
    Public Delegate Function ReadApplicationStartDelegate() As Boolean
End Class
