''' <summary>
''' Win32 constants and declarations for finding, closing and showing other applications' windows.
''' </summary>
Module Module2
    Public Const WM_CLOSE = &H10
    Public Const SW_HIDE = 0
    Public Const SW_SHOWNORMAL = 1
    Public Const SW_NORMAL = 1
    Public Const SW_SHOWMINIMIZED = 2
    Public Const SW_SHOWMAXIMIZED = 3
    Public Const SW_MAXIMIZE = 3
    Public Const SW_SHOWNOACTIVATE = 4
    Public Const SW_SHOW = 5
    Public Const SW_MINIMIZE = 6
    Public Const SW_SHOWMINNOACTIVE = 7
    Public Const SW_SHOWNA = 8
    Public Const SW_RESTORE = 9
    Public Const WM_QUIT = &H12
    Public Const WM_CHAR = &H102
    Public Const WM_KEYDOWN = &H100
    Public Const WM_KEYUP = &H101
    Public Const WM_HOTKEY = &H312
    Public Const VK_F1 = &H70

    Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpszOp As String, ByVal lpszFile As String, ByVal lpszParams As String, ByVal LpszDir As String, ByVal FsShowCmd As Long) As Integer
    'デバッグ用
    Declare Function GetClassNameA Lib "user32" Alias "GetClassNameA" (ByVal hwd As IntPtr, ByVal clnm As String, ByVal sz As Integer) As Integer
    Declare Function GetClassNameW Lib "user32" Alias "GetClassNameW" (ByVal hwd As IntPtr, ByVal clnm As String, ByVal sz As Integer) As Integer
    'デバッグ用
    Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' Finds a top-level window by class name and, if given, window title, then posts WM_CLOSE to
    ''' it. Passing Nothing for either one matches any value.
    ''' </summary>
    Function gFunc_AppQuit(ByVal ClassName As String, Optional ByVal WindowName As String = Nothing) As Integer
        Dim hdl As IntPtr

        '対象のアプリケーションのウィンドウハンドルを取得する
        hdl = FindWindow(ClassName, WindowName)

        ' If no window matches, the user sees a message box and the function returns 1.
        If hdl <> IntPtr.Zero Then
            '対象のアプリケーションが存在する場合は、終了メッセージを送る
            PostMessage(hdl, WM_CLOSE, IntPtr.Zero, IntPtr.Zero)

            ' 0 only means WM_CLOSE was posted. PostMessage does not wait, and the target window
            ' may still be open or may refuse to close.
            Return 0
        Else
            MsgBox("ウィンドウハンドルを取得できませんでした。", MsgBoxStyle.Exclamation)
            Return 1
        End If
    End Function
    '-----------------------------------------------------------------------------------------
    Function GetClassName(ByVal hwd As Long, ByVal clnm As String, ByVal sz As Long) As Long
        Dim c As Long
        c = GetClassNameA(hwd, clnm, sz)
        GetClassName = c
    End Function
    'デバッグ用
    Public handle1 As Integer
    Public qrime_up As Integer
    Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hWnd As IntPtr) As Integer
    Declare Function GlobalFindAtom Lib "kernel32.dll" Alias "GlobalFindAtomA" (ByVal lpString As String) As Short
    Declare Function GetForegroundWindow Lib "USER32" () As Integer
    'The SetForegroundWindow function puts the thread that created the specified 
    'window into the foreground and activates the window. Keyboard input is 
    'directed to the window, and various visual cues are changed for the user. 
    'The system assigns a slightly higher priority to the thread that created 
    'the foreground window than it does to other threads. 
    'BOOL SetForegroundWindow(HWND hWnd); 
    'hWnd 
    '    Value: [in] Handle to the window that should be activated and brought to the foreground. 
    'Return 
    '    Value: Returns nonzero if successful or zero otherwise. 
    'Remarks 
    '    The system restricts which processes can set the foreground window. 
    '    A process can set the foreground window only if: it was the foreground process, or the process specified by the hWnd parameter was started by the foreground process. 
    '    When you set the foreground window, Windows restores and brings the window to the top of the Z-order (but does not make the window a top-most window). 
    '    If the hWnd parameter identifies a window, the associated icon in the taskbar button blinks to notify the user. 
    '    If more than one window in an application is blinking, the application will not be brought to the normal foreground state and the user will have to bring it to the foreground. 
    '    This convention alerts the user without disrupting the user's interaction with the foreground process. 
End Module
