''' <summary>
''' A WinForms user control that shows one byte as eight bit images, with labels on the left for an
''' address and on the right for the value, each in decimal and hex. Layout setters call
''' LayoutComponent, which sizes the control and positions the labels around an eight-slot gap where
''' the paint handler draws the bits, most significant first. Setting Value refreshes the value
''' labels and repaints. A click on a slot raises PortValueChanged with that bit's index but leaves
''' Value alone; a listener can call NotBit to flip the bit.
''' </summary>
Public Class ByteEdit
    'contains data
    Private m_bitValue As Byte 'port current data
    Private m_valuePosition As Integer 'port data address
    Private m_labelEnable As Boolean 'port label enable
    Private m_imageSize As Size 'port image size
    Private m_imageGap As Integer 'port image gap
    Private m_imageForm As ImageFormType
    ''' <summary>
    ''' Holds four labels: 0 and 1 show the address in decimal and hex, and 2 and 3 show the value
    ''' the same way.
    ''' </summary>
    Private m_label(3) As Label
    Enum ImageFormType
        CIRCLE
        RECTANGLE
        SQUARE
    End Enum

    Public Property Value() As Byte
        Get
            Return m_bitValue
        End Get
        Set(ByVal value As Byte)
            m_bitValue = value
            m_label(2).Text = value
            ' The doubled ampersand shows as one "&" because labels treat a single "&" as a
            ' mnemonic marker.
            m_label(3).Text = String.Format("(&&H{0:X2})", value)
            Invalidate()
        End Set
    End Property

    Public Property ValuePosition() As Integer
        Get
            Return m_valuePosition
        End Get
        Set(ByVal value As Integer)
            m_valuePosition = value
            m_label(0).Text = value
            ' Only the labels change here, since the drawn bits do not depend on the address.
            m_label(1).Text = String.Format("(&&H{0:X4})", value)
        End Set
    End Property

    Public Property LabelEnable() As Boolean
        Get
            Return m_labelEnable
        End Get
        Set(ByVal value As Boolean)
            m_labelEnable = value
            ' Only the address labels hide; the value labels stay visible and keep their slots.
            m_label(0).Visible = value
            m_label(1).Visible = value
            LayoutComponent()
        End Set
    End Property

    Public Property ImageSize() As Size
        Get
            Return m_imageSize
        End Get
        Set(ByVal value As Size)
            m_imageSize = value
            LayoutComponent()
        End Set
    End Property

    Public Property ImageGap() As Integer
        Get
            Return m_imageGap
        End Get
        Set(ByVal value As Integer)
            m_imageGap = value
            LayoutComponent()
        End Set
    End Property

    Public Property ImageForm() As Integer
        Get
            Return m_imageForm
        End Get
        Set(ByVal value As Integer)
            m_imageForm = value
            LayoutComponent()
        End Set
    End Property

    Public Sub New()
        InitializeComponent()

        ' Address decimal, address "(&H....)", value decimal, value "(&H..)".
        Dim widths() As Integer = {36, 54, 24, 42}
        For i As Integer = 0 To 3
            m_label(i) = New Label()
            m_label(i).Width = widths(i)
            ' Even indexes hold decimal text and odd indexes hold hex text, so each decimal label
            ' is right-aligned against its hex label.
            m_label(i).TextAlign = If(i Mod 2 = 0, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
            Me.Controls.Add(m_label(i))
        Next
    End Sub

    Private Sub ByteEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs layout once on load, so positions are set even if no layout setter ran.
        LayoutComponent()
    End Sub

    Protected Sub LayoutComponent()
        Me.Height = ImageSize.Height + 4
        m_label(0).Height = ImageSize.Height
        m_label(1).Height = ImageSize.Height
        m_label(2).Height = ImageSize.Height
        m_label(3).Height = ImageSize.Height
        m_label(0).Left = 2
        m_label(1).Left = m_label(0).Left + m_label(0).Width + 4
        ' Leaves room for eight images and ten gaps plus padding. With a 16x16 image, gap 4 and
        ' the default widths: label1 starts at 42 and ends at 96, label2 starts at 270, label3 at
        ' 298, and the control is 344 wide.
        m_label(2).Left = m_label(1).Left + m_label(1).Width + (ImageGap * 10) + (ImageSize.Width * 8) + 6
        m_label(3).Left = m_label(2).Left + m_label(2).Width + 4

        ' The height is always the image height plus 4, so each label sits 2 pixels from the top.
        m_label(0).Top = (Me.Height - m_label(0).Height) / 2
        m_label(1).Top = (Me.Height - m_label(1).Height) / 2
        m_label(2).Top = (Me.Height - m_label(2).Height) / 2
        m_label(3).Top = (Me.Height - m_label(3).Height) / 2
        Me.Width = m_label(3).Left + m_label(3).Width + 4
    End Sub

    Private Sub ByteEdit_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim start As Integer
        Dim bitNumber As Integer
        Dim bitBrush As Brush
        Dim bitPen As Pen
        For bitNumber = 0 To 7
            ' Bit 7 gets the leftmost slot and bit 0 the rightmost. With a 16-wide image, gap 4
            ' and label1 ending at 96, bit 7 starts at 108 and bit 0 at 248, which ends before
            ' label2 at 270.
            start = m_label(1).Left + m_label(1).Width + (ImageGap + ImageSize.Width) * (8 - bitNumber) - ImageSize.Width / 2
            If (Value And (1 << bitNumber)) <> 0 Then
                bitBrush = Brushes.Red
                bitPen = New Pen(Color.Red, 2)
            Else
                bitBrush = Brushes.Gray
                bitPen = New Pen(Color.Black, 2)
            End If

            If ImageForm = ImageFormType.CIRCLE Then
                e.Graphics.FillEllipse(bitBrush, start, 2, ImageSize.Width, ImageSize.Height)
            ElseIf ImageForm = ImageFormType.RECTANGLE Then
                e.Graphics.FillRectangle(bitBrush, start, 2, ImageSize.Width, ImageSize.Height)
            Else
                ' The square form draws a signal trace instead of a filled shape: a set bit is a
                ' high line at y=5 and a clear bit is a low line at the image height, with gray
                ' side edges.
                If (Value And (1 << bitNumber)) <> 0 Then
                    e.Graphics.DrawLine(Pens.Gray, start - ImageGap \ 2, ImageSize.Height, start - ImageGap \ 2, 5)
                    e.Graphics.DrawLine(Pens.Gray, start + ImageSize.Width + ImageGap \ 2, 4, start + ImageSize.Width + ImageGap \ 2, ImageSize.Height)
                    e.Graphics.DrawLine(bitPen, start - ImageGap \ 2, 5, start + ImageSize.Width + ImageGap \ 2, 5)
                Else
                    e.Graphics.DrawLine(Pens.Gray, start - ImageGap \ 2, ImageSize.Height \ 2 + 3, start - ImageGap \ 2, ImageSize.Height)
                    e.Graphics.DrawLine(Pens.Gray, start + ImageSize.Width + ImageGap \ 2, ImageSize.Height, start + ImageSize.Width + ImageGap \ 2, ImageSize.Height \ 2 + 3)
                    e.Graphics.DrawLine(bitPen, start - ImageGap \ 2, ImageSize.Height, start + ImageSize.Width + ImageGap \ 2, ImageSize.Height)
                End If
            End If
            ' Each pen is new, so it is disposed every pass; the brushes come from Brushes and are
            ' shared.
            bitPen.Dispose()
        Next
    End Sub

    Public Sub NotBit(ByVal bitPos As Integer)
        ' bitPos should be 0 to 7 so the result still fits in a Byte.
        Value = Value Xor (1 << bitPos)
    End Sub

    'this delegate notify the port value change event
    Delegate Sub PortValueChangedEventHandler(ByVal sender As ByteEdit, ByVal bitPosition As Integer)
    Public Event PortValueChanged As PortValueChangedEventHandler
    Private Sub ByteEdit_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Dim bitPosition As Integer = 1
        ' Subtracting half a slot maps a click on an image to its slot. For example, with a
        ' 16-wide image, gap 4 and label1 ending at 96, x=116 gives (20-10)\20=0, so bit 7.
        bitPosition = 7 - ((e.X - (m_label(1).Left + m_label(1).Width)) - (ImageSize.Width + ImageGap) \ 2) \ (ImageSize.Width + ImageGap)
        ' Drops clicks that map outside 0 to 7, such as clicks on the far right labels.
        If bitPosition <= 7 And bitPosition >= 0 Then
            RaiseEvent PortValueChanged(Me, bitPosition)
        End If
    End Sub
End Class
