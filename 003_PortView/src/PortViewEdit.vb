' Extends the port view with four labels: a position number and the current byte value, each shown
' in decimal and as a hexadecimal literal. Setting Value or ValuePosition rewrites the matching
' pair of labels. LayoutComponent places all four labels against the first bit image after the
' base layout has run, so they follow wherever the base class puts the bits.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Class PortViewEdit
    Inherits PortView

    Private m_valuePosition As Integer

    Private m_valuePosDLabel As Label
    Private m_valuePosHLabel As Label
    Private m_valueDspDLabel As Label
    Private m_valueDspHLabel As Label


    '----------------------------------------------------------------------
    Public Overrides Property Value() As Byte
        Get
            Return MyBase.Value
        End Get

        Set(ByVal newValue As Byte)
            m_valueDspDLabel.Text = newValue
            ' The doubled ampersand shows as a single one on a label, so a value of 10 reads
            ' "(&H0A)". Both labels are filled before the base value is stored.
            m_valueDspHLabel.Text = String.Format("(&&H{0:X2})", newValue)

            MyBase.Value = newValue
        End Set
    End Property


    '----------------------------------------------------------------------
    Public Property ValuePosition() As Integer
        Get
            Return m_valuePosition
        End Get

        Set(ByVal newPos As Integer)
            m_valuePosition = newPos

            m_valuePosDLabel.Text = newPos
            ' X4 only sets a minimum of four digits, so position 4660 reads "(&H1234)" and larger
            ' positions print more digits.
            m_valuePosHLabel.Text = String.Format("(&&H{0:X4})", newPos)

            ' Runs the layout again so the labels are placed afresh against the bit images.
            Me.LayoutComponent()
        End Set
    End Property


    '######################################################################
    Public Sub New()
        '
        ' Value Label
        '
        m_valuePosDLabel = New Label()
        m_valuePosDLabel.TextAlign = ContentAlignment.MiddleRight
        Me.Controls.Add(m_valuePosDLabel)
        m_valuePosHLabel = New Label()
        m_valuePosHLabel.TextAlign = ContentAlignment.MiddleLeft
        Me.Controls.Add(m_valuePosHLabel)

        m_valueDspDLabel = New Label()
        m_valueDspDLabel.TextAlign = ContentAlignment.MiddleRight
        Me.Controls.Add(m_valueDspDLabel)
        m_valueDspHLabel = New Label()
        m_valueDspHLabel.TextAlign = ContentAlignment.MiddleLeft
        Me.Controls.Add(m_valueDspHLabel)

        ' The position labels span x 2 to 125, and the value labels end 100 pixels past the right
        ' edge of bit image 0, which matches these offsets. The width grows by their sum, 230.
        Me.LeftOffset = 130
        Me.RightOffset = 100

        Me.Width += 230
    End Sub


    '######################################################################
    Protected Overrides Sub LayoutComponent()
        MyBase.LayoutComponent()

        ' Every label takes the top and height of bit image 0, so all four sit on the row of bits.
        ' This runs after the base layout so the image positions are already current.
        m_valuePosDLabel.Location = New Point(2, m_bitImage(0).Top)
        m_valuePosDLabel.Size = New Size(50, m_bitImage(0).Height)

        m_valuePosHLabel.Location = New Point(55, m_bitImage(0).Top)
        m_valuePosHLabel.Size = New Size(70, m_bitImage(0).Height)

        m_valueDspDLabel.Location = New Point(m_bitImage(0).Left + m_bitImage(0).Width + 5, m_bitImage(0).Top)
        m_valueDspDLabel.Size = New Size(35, m_bitImage(0).Height)

        m_valueDspHLabel.Location = New Point(m_bitImage(0).Left + m_bitImage(0).Width + 45, m_bitImage(0).Top)
        m_valueDspHLabel.Size = New Size(55, m_bitImage(0).Height)
    End Sub

End Class
