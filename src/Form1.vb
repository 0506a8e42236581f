' Lets the form be moved by dragging and gives it a shadow in one of two ways. When the window is
' created, useAeroGlass records whether DWM composition is on. Without composition the
' CS_DROPSHADOW class style is added; with it, each non-client paint extends the DWM frame into
' the client area. Dragging works on DragPanel, which hands the press to Windows as a caption
' click, and on any client point, whose hit test is reported as caption.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Public Class Form1
    Private Const WM_NCHITTEST As Integer = &H84
    Private Const HTCLIENT As Integer = &H1
    Private Const HTCAPTION As Integer = &H2
    ''' <summary>
    ''' Set by CreateParams when the window is created and read by WndProc on WM_NCPAINT, so it
    ''' stays False until the handle exists.
    ''' </summary>
    Dim useAeroGlass As Boolean
    Private Const CS_DROPSHADOW As Integer = &H20000
    Private Const WM_NCPAINT As Integer = &H85
    Private Const WM_NCLBUTTONDOWN As Integer = 161

    <DllImport("user32.dll", EntryPoint:="ReleaseCapture", ExactSpelling:=True, CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function ReleaseCapture() As Boolean
    End Function
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    Private Sub DragPanel_MouseDown(sender As Object, e As MouseEventArgs) Handles DragPanel.MouseDown
        ' Releasing the panel's mouse capture lets the caption click start the system move loop.
        ReleaseCapture()
        SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, Nothing)
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As Windows.Forms.CreateParams
        Get
            useAeroGlass = CheckAeroEnabled()
            Dim parms As CreateParams = MyBase.CreateParams

            If Not useAeroGlass Then
                parms.ClassStyle = parms.ClassStyle Or CS_DROPSHADOW
            End If

            Return parms
        End Get
    End Property

    Private Function CheckAeroEnabled() As Boolean
        ' DWM exists only from major version 6 on, so earlier systems return False without calling
        ' dwmapi.dll.
        If Environment.OSVersion.Version.Major >= 6 Then
            Dim enabled As Integer = 0
            DwmIsCompositionEnabled(enabled)
            ' The HRESULT is ignored, so a failed call leaves 0 and yields False.
            Return enabled = 1
        End If
        Return False
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)

        Select Case m.Msg
            Case WM_NCPAINT
                If useAeroGlass Then
                    Dim v As Integer = 2
                    DwmSetWindowAttribute(Me.Handle, 2, v, 4)
                    ' Only the bottom margin is nonzero, so the frame reaches one pixel into the
                    ' client area.
                    Dim margins As New MARGINS() With {
                        .bottomHeight = 1,
                        .leftWidth = 0,
                        .rightWidth = 0,
                        .topHeight = 0
                    }
                    DwmExtendFrameIntoClientArea(Me.Handle, margins)
                End If
        End Select

        MyBase.WndProc(m)

        ' This must follow the base call because it rewrites the base result: a hit test answered
        ' HTCLIENT (1) becomes HTCAPTION (2), so dragging bare client area moves the window.
        If m.Msg = WM_NCHITTEST AndAlso CInt(m.Result) = HTCLIENT Then
            m.Result = CType(HTCAPTION, IntPtr)
        End If

    End Sub
    <DllImport("dwmapi.dll", PreserveSig:=True)>
    Public Shared Function DwmExtendFrameIntoClientArea(ByVal hWnd As IntPtr, ByRef pMarInset As MARGINS) As Integer
    End Function
    <DllImport("dwmapi.dll", PreserveSig:=True)>
    Public Shared Function DwmSetWindowAttribute(hwnd As IntPtr, attr As Integer, ByRef attrValue As Integer, attrSize As Integer) As Integer
    End Function
    <DllImport("dwmapi.dll", PreserveSig:=True)>
    Public Shared Function DwmIsCompositionEnabled(ByRef pfEnabled As Integer) As Integer
    End Function
    ''' <summary>
    ''' Field order matches the native layout that DwmExtendFrameIntoClientArea reads by reference.
    ''' </summary>
    Public Structure MARGINS
        Public leftWidth As Integer
        Public rightWidth As Integer
        Public topHeight As Integer
        Public bottomHeight As Integer
    End Structure
    <DllImport("Gdi32.dll", EntryPoint:="CreateRoundRectRgn")>
    Private Shared Function CreateRoundRectRgn(ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer, ByVal nWidthEllipse As Integer, ByVal nHeightEllipse As Integer) As IntPtr
    End Function
End Class
