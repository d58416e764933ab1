' Registers or unregisters a COM library by loading it, finding its DllRegisterServer or
' DllUnregisterServer export, and running that export on its own thread. The caller picks the
' export through REGISTER_FUNCTIONS and gets a STATUS value back rather than an exception. The
' thread is given ten seconds to finish, and each path that loaded the library frees it before
' returning.
Option Strict On
Option Explicit On

Imports UpgradeSupport.SafeNative.kernel32

Module modRegister

    Private Const STATUS_WAIT_0 As Integer = &H0
    Private Const WAIT_OBJECT_0 As Integer = STATUS_WAIT_0
    ''' <summary>
    ''' -1 means a wait with no timeout; it is used only after the hung thread has been terminated.
    ''' </summary>
    Private Const INFINITE As Integer = -1

    Public Enum STATUS
        File_Could_Not_Be_Loaded_Into_Memory_Space = 1
        Not_A_Valid_ActiveX_Component
        ActiveX_Component_Registration_Failed
        ActiveX_Component_Registered_Successfully
        ActiveX_Component_UnRegistered_Successfully
    End Enum

    Public Enum REGISTER_FUNCTIONS
        DllRegisterServer = 1
        DllUnRegisterServer
    End Enum

    Public Function RegisterComponent(ByVal FileName As String, ByVal RegFunction As REGISTER_FUNCTIONS) As STATUS

        Dim Handle_kernel32, Proc_addr_Register, Exit_code, wait_status, hThread, ThreadID As Integer
        ' Starts as the load failure, so the early exits report that status unless it is changed.
        Dim Status_Renamed As STATUS = STATUS.File_Could_Not_Be_Loaded_Into_Memory_Space

        If FileName = "" Then
            Status_Renamed = STATUS.File_Could_Not_Be_Loaded_Into_Memory_Space
            RegisterComponent = Status_Renamed
            Exit Function
        End If

        ' The handle is nonzero only if the file was loaded, and the same handle serves the export
        ' lookup and each FreeLibraryRegister call below.
        Handle_kernel32 = LoadLibraryRegister(FileName)

        If Handle_kernel32 = 0 Then
            Status_Renamed = STATUS.File_Could_Not_Be_Loaded_Into_Memory_Space
            RegisterComponent = Status_Renamed
            Exit Function
        End If

        ' A RegFunction outside both enum values leaves Proc_addr_Register at 0, so it is reported
        ' as Not_A_Valid_ActiveX_Component.
        Select Case RegFunction
            Case REGISTER_FUNCTIONS.DllRegisterServer
                Proc_addr_Register = GetProcAddressRegister(Handle_kernel32, "DllRegisterServer")

            Case REGISTER_FUNCTIONS.DllUnRegisterServer
                Proc_addr_Register = GetProcAddressRegister(Handle_kernel32, "DllUnregisterServer")
        End Select

        If Proc_addr_Register = 0 Then
            Status_Renamed = STATUS.Not_A_Valid_ActiveX_Component

            If Handle_kernel32 <> 0 Then
                FreeLibraryRegister(Handle_kernel32)
            End If
            RegisterComponent = Status_Renamed
            Exit Function
        End If

        ' Running the export on a separate thread lets the bounded wait below give up on a
        ' registration that hangs, instead of blocking the caller.
        hThread = CreateThreadForRegister(0, 0, Proc_addr_Register, 0, 0, ThreadID)

        If hThread <> 0 Then

            ' The comparison gives True or False, which CInt turns into -1 or 0, so a timeout or
            ' failed wait yields 0.
            wait_status = CInt(WaitForSingleObject(hThread, 10000) = WAIT_OBJECT_0)

            ' A finished thread gives wait_status -1, and Not -1 is 0, so this block is skipped; a
            ' timeout gives 0, and Not 0 is -1, so it is entered.
            If (Not wait_status) <> 0 Then
                GetExitCodeThread(hThread, Exit_code)
                ' The hung worker is ended, and the library is freed only once it no longer runs.
                TerminateThread(hThread, Exit_code)
                WaitForSingleObject(hThread, INFINITE)
                CloseHandle(hThread)

                Status_Renamed = STATUS.ActiveX_Component_Registration_Failed

                If Handle_kernel32 <> 0 Then FreeLibraryRegister(Handle_kernel32)
                RegisterComponent = Status_Renamed
                Exit Function
            Else
                ' The export's result (S_OK is 0) is the thread's exit code.
                GetExitCodeThread(hThread, Exit_code)
                If Exit_code <> 0 Then
                    Status_Renamed = STATUS.ActiveX_Component_Registration_Failed

                ElseIf RegFunction = REGISTER_FUNCTIONS.DllRegisterServer Then
                    Status_Renamed = STATUS.ActiveX_Component_Registered_Successfully

                ElseIf RegFunction = REGISTER_FUNCTIONS.DllUnRegisterServer Then
                    Status_Renamed = STATUS.ActiveX_Component_UnRegistered_Successfully
                End If

                ' The exit code has already been read, so the thread handle can be closed before
                ' the library is freed.
                CloseHandle(hThread)

                If Handle_kernel32 <> 0 Then FreeLibraryRegister(Handle_kernel32)

            End If

        Else
            ' No thread to run the export: the library is released and the registration failed.
            Status_Renamed = STATUS.ActiveX_Component_Registration_Failed
            FreeLibraryRegister(Handle_kernel32)
        End If

        RegisterComponent = Status_Renamed

    End Function


End Module
