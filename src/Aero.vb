' Gives a form glass margins, reports whether desktop composition is on, and hides the caption,
' icon and system menu in a window's title bar. Each public member first requires an OS major
' version of 6 or higher. It then calls DwmIsCompositionEnabled, which writes into the shared
' field en, and acts only when en is above zero.
Imports System.Runtime.InteropServices
Public Class Aero

    ' Import the required functions.
    Private Declare Function DwmIsCompositionEnabled Lib "dwmapi.dll" ( _
                ByRef en As Integer) _
                    As Integer

    Private Declare Function DwmExtendFrameIntoClientArea Lib "dwmapi.dll" ( _
       ByVal hWnd As IntPtr, _
                    ByRef margins As MARGIN_STRUCT) _
                        As Integer

    Public Declare Function SetWindowThemeAttribute Lib "UxTheme.dll" (ByVal hWnd As IntPtr, ByVal wtype As WindowThemeAttributeType, ByRef attributes As WTA_OPTIONS, ByVal size As UInteger) As Integer

    Enum WindowThemeAttributeType
        WTA_NONCLIENT = 1
    End Enum

    Structure WTA_OPTIONS
        Public Flags As UInteger
        Public Mask As UInteger
    End Structure

    Friend Const HTCAPTION As Long = 2
    Friend Const WM_NCLBUTTONDOWN As Short = 161

    Const WTNCA_NODRAWCAPTION As UInteger = &H1UI
    Const WTNCA_NODRAWICON As UInteger = &H2UI
    Const WTNCA_NOSYSMENU As UInteger = &H4UI
    Const WTNCA_NOMIRRORHELP As UInteger = &H8UI

    ''' <summary>
    ''' Field order matches the native MARGINS layout of left, right, top and bottom widths, each a
    ''' 32-bit integer.
    ''' </summary>
    Public Structure MARGIN_STRUCT
        Dim cxLeftWidth As Integer      ' width of left border that retains its size
        Dim cxRightWidth As Integer     ' width of right border that retains its size
        Dim cyTopHeight As Integer      ' height of top border that retains its size
        Dim cyBottomHeight As Integer   ' height of bottom border that retains its size

        ''' <summary>
        ''' Arguments are taken as left, right, top, bottom; e.g. New MARGIN_STRUCT(0, 0, 40, 0)
        ''' extends the frame 40 pixels down from the top edge only.
        ''' </summary>
        Public Sub New(ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer)
            cxLeftWidth = x1
            cxRightWidth = x2
            cyTopHeight = y1
            cyBottomHeight = y2
        End Sub
    End Structure

    Public Shared en As Integer

    Public Shared Sub AeroGlassFX( _
              ByVal FormHandle As System.IntPtr, _
              ByVal XLeft As Integer, _
              ByVal XRight As Integer, _
              ByVal YUp As Integer, _
              ByVal YBottom As Integer)

        ' Check that we are on Vista before even trying the Dwm* methods
        If System.Environment.OSVersion.Version.Major >= 6 Then

            ' execute the appropriate code.
            DwmIsCompositionEnabled(en)

            ' Only en decides this branch; the call's HRESULT is not examined, so when composition
            ' is off the form keeps its normal frame.
            If en > 0 Then
                DwmExtendFrameIntoClientArea(FormHandle, New MARGIN_STRUCT(XLeft, XRight, YUp, YBottom))
            End If
        End If

    End Sub

    Public Shared ReadOnly Property IsAEROAvailable() As Boolean
        Get
            If System.Environment.OSVersion.Version.Major >= 6 Then
                ' execute the appropriate code.
                DwmIsCompositionEnabled(en)

                ' When composition is off or the version is below 6, the getter falls through and
                ' returns the Boolean default, False.
                If en > 0 Then Return True
            End If
        End Get
    End Property

    Public Shared Sub HideTitleBarContents(ByVal FormHandle As System.IntPtr)
        If System.Environment.OSVersion.Version.Major >= 6 Then
            ' execute the appropriate code.
            DwmIsCompositionEnabled(en)

            If en > 0 Then
                Dim options As New WTA_OPTIONS
                ' Flags and Mask carry the same bits (1 Or 2 Or 4 = 7), so each masked option is
                ' switched on, while the mirror-help bit lies outside the mask and stays
                ' unchanged.
                options.Flags = WTNCA_NODRAWCAPTION Or WTNCA_NODRAWICON Or WTNCA_NOSYSMENU
                options.Mask = WTNCA_NODRAWCAPTION Or WTNCA_NODRAWICON Or WTNCA_NOSYSMENU
                ' The size passed is that of the two-UInteger structure, 8 bytes.
                SetWindowThemeAttribute(FormHandle, WindowThemeAttributeType.WTA_NONCLIENT, options, Marshal.SizeOf(GetType(WTA_OPTIONS)))
            End If
        End If
    End Sub

End Class
