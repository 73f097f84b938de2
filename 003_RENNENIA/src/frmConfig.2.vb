' Checks, in a fixed order, that the minimum configuration files exist in the network drive's
' CONFIG folder, and stops at the first one missing. An administrator gets a prompt in configmsg,
' a section number in configID and a False result, so the caller can open that section. Any other
' user sees a message and the program ends.
Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

    Public Function checkmincfgs() As Boolean
        ' Run-time errors are ignored and execution carries on with the next statement.
        On Error Resume Next
        ' False stays the result on every early exit.
        checkmincfgs = False
        If Not (System.IO.File.Exists(NetworkDrive & "CONFIG\PN.CFG")) Then
            If IsUserAllowed(ADMINISTER) Then
                configmsg = "Create configuration for part numbers..."
                configID = 2
                Exit Function
            Else
                MsgBox("Part Number configuration file not found.  See administrator.")
                End
            End If
        End If
        ' The category step fails when fdir returns an empty string for the TXT pattern or when
        ' CAT.CFG is absent; either case leads to section 11.
        If fdir(NetworkDrive & "CONFIG\Categories\*.TXT") = "" _
        Or Not (System.IO.File.Exists(NetworkDrive & "CONFIG\CAT.CFG")) Then
            If IsUserAllowed(ADMINISTER) Then
                configmsg = "Create at least one product category..."
                configID = 11
                Exit Function
            Else
                MsgBox("Product Category configuration file not found.  See administrator.")
                End
            End If
        End If
        If Not (System.IO.File.Exists(NetworkDrive & "CONFIG\DOCS.CFG")) Then
            If IsUserAllowed(ADMINISTER) Then
                configmsg = "Create configuration for documents..."
                configID = 1
                Exit Function
            Else
                MsgBox("Documents configuration file not found.  See administrator.")
                End
            End If
        End If
        If Not (System.IO.File.Exists(NetworkDrive & "CONFIG\ORG.CFG")) Then
            If IsUserAllowed(ADMINISTER) Then
                configmsg = "Create configuration for organization..."
                configID = 5
                Exit Function
            Else
                MsgBox("Organization configuration file not found.  See administrator.")
                End
            End If
        End If
        If Not (System.IO.File.Exists(NetworkDrive & "CONFIG\ECOS.CFG")) Then
            If IsUserAllowed(ADMINISTER) Then
                configmsg = "Create configuration for " & CmpnyECOname & "s..."
                configID = 9
                Exit Function
            Else
                MsgBox(CmpnyECOname & " configuration file not found.  See administrator.")
                End
            End If
        End If
        ' Clearing the prompt stops a message left by an earlier failed call from remaining.
        configmsg = ""
        checkmincfgs = True
    End Function
End Class
