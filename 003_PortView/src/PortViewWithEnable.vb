' Draws each port bit as a switch image chosen from two byte masks. BitDisplay decides whether a
' bit's image and label are visible, and BitEnable together with BitDisplay decides whether the
' bit shows its on/off state or a not-available image. Both masks start at &HFF, so every bit is
' shown and enabled until changed, and each setter calls ShowValue after storing its mask.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Class PortViewWithEnable
    Inherits PortView


    Public Const SWITCHOFF As String = "SwitchOff"
    Public Const SWITCHON As String = "SwitchOn"
    Public Const SWITCHNA As String = "SwitchNA"


    '----------------------------------------------------------------------
    Private m_bitDisplay As Byte = &HFF
    Private m_bitEnable As Byte = &HFF


    '######################################################################
    Public Property BitDisplay() As Byte
        Get
            Return m_bitDisplay
        End Get

        Set(ByVal newBit As Byte)
            m_bitDisplay = newBit
            Me.ShowValue()
        End Set
    End Property


    '######################################################################
    Public Property BitEnable() As Byte
        Get
            Return m_bitEnable
        End Get

        Set(ByVal newBit As Byte)
            m_bitEnable = newBit
            Me.ShowValue()
        End Set
    End Property


    '######################################################################
    Public Overrides Sub ShowBit(ByVal bitPos As Integer)
        ' The result is nonzero only when the bit is set in both masks. For example, BitEnable
        ' &H0F with Value &H05 gives SWITCHON at bit 2 and SWITCHNA at bit 5.
        If ((Me.BitEnable) And Me.BitDisplay And (1 << bitPos)) Then
            If (Value And (1 << bitPos)) Then
                ' If an image key is missing from ImageList1, the bit keeps its previous image.
                If (Me.ImageList1.Images.ContainsKey(SWITCHON)) Then
                    Me.m_bitImage(bitPos).Image = Me(SWITCHON)
                End If
            Else
                If (Me.ImageList1.Images.ContainsKey(SWITCHOFF)) Then
                    Me.m_bitImage(bitPos).Image = Me(SWITCHOFF)
                End If
            End If
        Else
            If (Me.ImageList1.Images.ContainsKey(SWITCHNA)) Then
                Me.m_bitImage(bitPos).Image = Me(SWITCHNA)
            End If
        End If

        If (Me.BitDisplay And (1 << bitPos)) Then
            Me.m_bitImage(bitPos).Visible = True
            Me.m_bitLabel(bitPos).Visible = True
        Else
            Me.m_bitImage(bitPos).Visible = False
            Me.m_bitLabel(bitPos).Visible = False
        End If

    End Sub

End Class
