' Displays the program's error messages through MyMsgBox, with each routine wrapping one fixed
' text, icon style and, in most cases, a title. FileErrors turns a numeric file error code into
' readable text, and the other routines report failed lookups, database version checks, parts and
' model searches, passwords, pricing and file operations. Terminate_DBVersion and Terminate_Parts
' stop the whole program with End after their MyMsgBox call, so their callers never regain
' control. Every other routine returns, leaving recovery to the caller.
Option Strict Off
Option Explicit On
Module modError
    '  PURPOSE: This module contains all the error routines   *
    '                                                        *
    '  VARIABLES USED:                                       *
    '                                                        *
    '      ErrorNumber - the error number                    *
    '                                                        *
    '*********************************************************

    '******************************************************************
    '  Name: FileErrors()                                             *
    '                                                                 *
    '  PURPOSE: Displays file error messages                          *
    '                                                                 *
    '******************************************************************
    Public Sub FileErrors(ByRef ErrorNumber As Short)

        ' Codes follow the Visual Basic runtime file I/O error numbers, and only the values listed
        ' get a specific text. Any other value, such as 57 or 0, shows "Unknown Error".
        ' ErrorNumber is only read here and is never changed, even though it is passed ByRef.
        Select Case ErrorNumber

            Case 52 'BadFilename
                Call MyMsgBox("Bad File Name Or Number", MsgBoxStyle.OkOnly)

            Case 53 'FileNotFound
                Call MyMsgBox("File Not Found", MsgBoxStyle.OkOnly)

            Case 54 'BadFileMode
                Call MyMsgBox("Bad File Mode", MsgBoxStyle.OkOnly)

            Case 55 'FileAlreadyOpen
                Call MyMsgBox("File Already Open", MsgBoxStyle.OkOnly)

            Case 58 'FileAlreadyExists
                Call MyMsgBox("File Already Exists", MsgBoxStyle.OkOnly)

            Case 59 'BadRecordLength
                Call MyMsgBox("Bad Record Length", MsgBoxStyle.OkOnly)

            Case 61 'DiskFull
                Call MyMsgBox("Disk Full", MsgBoxStyle.OkOnly)

            Case 62 'InputPastEndOfFile
                Call MyMsgBox("Input Past End Of File", MsgBoxStyle.OkOnly)

            Case 63 'BadRecordNumber
                Call MyMsgBox("Bad Record Number", MsgBoxStyle.OkOnly)

            ' Codes 64 and 52 both report a bad file name, but only 52 adds "Or Number".
            Case 64 'BadFileName
                Call MyMsgBox("Bad File Name", MsgBoxStyle.OkOnly)

            Case 67 'TooManyFiles
                Call MyMsgBox("Too Many Files", MsgBoxStyle.OkOnly)

            Case 74 'CannotRenameWithDifferentDrive
                Call MyMsgBox("Can't Rename With Different Drive", MsgBoxStyle.OkOnly)

            Case 75 'PathFileAccessError
                Call MyMsgBox("Path/File Access Error", MsgBoxStyle.OkOnly)

            Case 76 'PathNotFound
                Call MyMsgBox("Path Not Found", MsgBoxStyle.OkOnly)

            Case Else 'UnknownError
                Call MyMsgBox("Unknown Error", MsgBoxStyle.OkOnly)


        End Select

    End Sub

    ''' <summary>
    ''' Shows a critical-style box and returns without ending the program, so the caller must
    ''' abandon the pricing itself.
    ''' </summary>
    Public Sub Terminate_Lookup()
        Call MyMsgBox("Invalid Entry! Pricing Terminated", MsgBoxStyle.Critical, "Unit Pricing Error")
    End Sub

    ''' <summary>
    ''' Joins the text and gsDataFileName with no separator, then adds a line break and the default
    ''' directory from gsDefaultDatabaseDir. End then halts the application.
    ''' </summary>
    Public Sub Terminate_DBVersion()
        Call MyMsgBox("Can not determine Current Database Version" & gsDataFileName & vbCrLf & "Default: " & gsDefaultDatabaseDir, MsgBoxStyle.Critical, "Database Version Failed!")
        End
    End Sub

    ''' <summary>
    ''' Ends the program right after the MyMsgBox call, like Terminate_DBVersion.
    ''' </summary>
    Public Sub Terminate_Parts()
        Call MyMsgBox("Can not find Parts information!", MsgBoxStyle.Critical, "Error!")
        End
    End Sub

    ''' <summary>
    ''' Returns to the caller instead of ending, so the caller decides whether to allow another
    ''' login attempt.
    ''' </summary>
    Public Sub Terminate_Password()

        Call MyMsgBox("Login Attempt Failed, Invalid Password", MsgBoxStyle.Critical, "Database Version Failed!")

    End Sub
    Public Sub Terminate_Pricing()
        Call MyMsgBox("Pricing Aborted!", MsgBoxStyle.Critical, "Invalid Code String!")
    End Sub

    Public Sub File_Input()
        Call MyMsgBox("A File Save Error has occurred!", MsgBoxStyle.Exclamation, "File Input Error")
    End Sub

    Public Sub File_Output()
        Call MyMsgBox("A File Load Error has occurred!", MsgBoxStyle.Exclamation, "File Output Error")
    End Sub

    ''' <summary>
    ''' Has no End, unlike Terminate_Parts, so execution continues in the caller after the message.
    ''' </summary>
    Public Sub Terminate_Model()
        Call MyMsgBox("Can not find Model information!", MsgBoxStyle.Critical, "Error!")
    End Sub


End Module
