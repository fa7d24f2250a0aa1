Imports System.Security.AccessControl
Public Class Utils

    Public Shared Function setFullControlForBuiltinUsers(ByVal path As String) As Boolean
        Dim accessRightsValue As FileSystemRights
        Dim identity As Security.Principal.NTAccount
        Dim fileSystemAccessRuleObj As FileSystemAccessRule
        Dim modified As Boolean = False
        Dim inheritanceFlagValue As InheritanceFlags
        Dim propagationFlagValue As PropagationFlags
        Dim accessControlTypeValue As AccessControlType
        accessRightsValue = FileSystemRights.FullControl
        identity = New Security.Principal.NTAccount("BUILTIN", "Users")
        inheritanceFlagValue = InheritanceFlags.None
        propagationFlagValue = PropagationFlags.NoPropagateInherit
        accessControlTypeValue = AccessControlType.Allow
        fileSystemAccessRuleObj = New FileSystemAccessRule(identity, accessRightsValue, inheritanceFlagValue, propagationFlagValue, accessControlTypeValue)
        Dim dirInfo As IO.DirectoryInfo = New IO.DirectoryInfo(path)
        Dim dirSecure As DirectorySecurity = dirInfo.GetAccessControl()
        modified = False
        dirSecure.ModifyAccessRule(AccessControlModification.Set, fileSystemAccessRuleObj, modified)


        If modified = False Then
            Return False
        End If
        inheritanceFlagValue = InheritanceFlags.ObjectInherit Or InheritanceFlags.ContainerInherit
        propagationFlagValue = PropagationFlags.InheritOnly
        fileSystemAccessRuleObj = New FileSystemAccessRule(identity, accessRightsValue, inheritanceFlagValue, propagationFlagValue, accessControlTypeValue)

        modified = False
        dirSecure.ModifyAccessRule(AccessControlModification.Add, fileSystemAccessRuleObj, modified)

        If modified = False Then
            Return False
        End If
        dirInfo.SetAccessControl(dirSecure)
        Return True
    End Function
End Class
