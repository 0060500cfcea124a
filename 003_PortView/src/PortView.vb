' Shows one byte as a row of eight picture boxes, each with an optional numbered label, and lets
' callers change single bits. Each bit's picture is looked up under the "BitOn" or "BitOff" key in
' ImageList1. Every layout property setter calls LayoutComponent, which sizes and places all
' sixteen controls, resizes the control and redraws each bit through ShowBit. Setting Value,
' directly or through SetBit, ResetBit or NotBit, redraws the bits through ShowValue. A click on a
' picture only raises PortValueChanged with that bit's index and leaves Value unchanged.
Imports System.ComponentModel

Public Class PortView
    Public Const BITOFF As String = "BitOff"
    Public Const BITON As String = "BitOn"

#Region "Data Declare"
    ''' <summary>
    ''' The byte on display; bit n is drawn by m_bitImage(n).
    ''' </summary>
    Private m_bitValue As Byte
    Private m_labelEnable As Boolean
    Private m_labelPosition As Boolean
    Private m_labelGap As Integer
    Private m_labelColor As Color
    Private m_labelBackColor As Color
    Private m_labelPre As String
    Private m_labelPost As String
    Private m_imageSize As Size
    Private m_imageGap As Integer
    Private m_leftOffset As Integer
    Private m_rightOffset As Integer

    ''' <summary>
    ''' Index n holds the controls for bit n, filled in the constructor. Derived classes use these
    ''' arrays when they override LayoutComponent or ShowBit.
    ''' </summary>
    Protected m_bitLabel() As Label
    Protected m_bitImage() As PictureBox

#End Region

#Region "Property Declare"
    Public Overridable Property Value() As Byte
        Get
            Return m_bitValue
        End Get
        Set(ByVal Value As Byte)
            ' A new value only swaps images; it does not lay the controls out again.
            m_bitValue = Value
            ShowValue()
        End Set
    End Property

    Public Property LabelEnable() As Boolean
        Get
            LabelEnable = m_labelEnable
        End Get
        Set(ByVal Value As Boolean)
            m_labelEnable = Value
            LayoutComponent()
        End Set
    End Property

    ''' <summary>
    ''' True puts the labels above the images and False puts them below, as LayoutComponent shows.
    ''' </summary>
    Public Property LabelPosition() As Boolean
        Get
            LabelPosition = m_labelPosition
        End Get
        Set(ByVal Value As Boolean)
            m_labelPosition = Value
            LayoutComponent()
        End Set
    End Property

    Public Property LabelGap() As Integer
        Get
            LabelGap = m_labelGap
        End Get
        Set(ByVal Value As Integer)
            m_labelGap = Value
            LayoutComponent()
        End Set
    End Property

    Public Property LabelColor() As Color
        Get
            LabelColor = m_labelColor
        End Get
        Set(ByVal Value As Color)
            m_labelColor = Value
            LayoutComponent()
        End Set
    End Property

    Public Property LabelBackColor() As Color
        Get
            LabelBackColor = m_labelBackColor
        End Get
        Set(ByVal Value As Color)
            m_labelBackColor = Value
            LayoutComponent()
        End Set
    End Property

    Public Property LabelPrefix() As String
        Get
            LabelPrefix = m_labelPre
        End Get
        Set(ByVal Value As String)
            m_labelPre = Value
            LayoutComponent()
        End Set
    End Property

    Public Property LabelPostfix() As String
        Get
            LabelPostfix = m_labelPost
        End Get
        Set(ByVal Value As String)
            m_labelPost = Value
            LayoutComponent()
        End Set
    End Property

    Public Property ImageSize() As Size
        Get
            ImageSize = m_imageSize
        End Get
        Set(ByVal Value As Size)
            m_imageSize = Value
            LayoutComponent()
        End Set
    End Property

    Public Property ImageGap() As Integer
        Get
            ImageGap = m_imageGap
        End Get
        Set(ByVal Value As Integer)
            m_imageGap = Value
            LayoutComponent()
        End Set
    End Property

    ''' <summary>
    ''' An unknown key returns the first image in the list instead, so callers always get some image
    ''' back.
    ''' </summary>
    Default Public ReadOnly Property ImageList(ByVal key As String) As Image
        Get
            If ImageList1.Images.ContainsKey(key) Then
                ImageList = ImageList1.Images.Item(key)
            Else
                ImageList = ImageList1.Images.Item(0)
            End If
        End Get
    End Property

    Public Sub ImageAdd(ByVal key As String, ByVal value As Image)
        ' A key added again replaces its image, as Sample3's device choice does with "BitOn".
        ImageList1.Images.RemoveByKey(key)
        ImageList1.Images.Add(key, value)
    End Sub

    Public ReadOnly Property ImageListCount() As Integer
        Get
            ImageListCount = ImageList1.Images.Count
        End Get
    End Property

    Public Property LeftOffset() As Integer
        Get
            LeftOffset = m_leftOffset
        End Get
        Set(ByVal Value As Integer)
            m_leftOffset = Value
            LayoutComponent()
        End Set
    End Property

    Public Property RightOffset() As Integer
        Get
            RightOffset = m_rightOffset
        End Get
        Set(ByVal Value As Integer)
            m_rightOffset = Value
            LayoutComponent()
        End Set
    End Property

#End Region

#Region "Class Initialize"
    Public Sub New()
        InitializeComponent()

        ' Bit 0 is Label1 / PictureBox1 (Tag "0"), drawn rightmost; bit 7 is Label8 / PictureBox8.
        m_bitLabel = New Label() {Label1, Label2, Label3, Label4, Label5, Label6, Label7, Label8}
        m_bitImage = New PictureBox() {PictureBox1, PictureBox2, PictureBox3, PictureBox4, PictureBox5, PictureBox6, PictureBox7, PictureBox8}

        ' The designer's layout: 32x32 images 40 apart, labels above them. Fields, not properties,
        ' because a derived LayoutComponent may use controls that its constructor has not made yet.
        m_imageSize = New Size(32, 32)
        m_imageGap = 8
        m_labelGap = 4
        m_labelEnable = True
        m_labelPosition = True
    End Sub

    ''' <summary>
    ''' Runs the first layout once the control loads, using the defaults the constructor set.
    ''' </summary>
    Private Sub PortView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LayoutComponent()
    End Sub
#End Region

#Region "Overriden Component"

    ''' <summary>
    ''' Recomputes everything from the current fields, so calling it again is harmless. Any property
    ''' change calls it straight away.
    ''' </summary>
    Protected Overridable Sub LayoutComponent()
        Dim yPortOffset As Integer, yLabelOffset As Integer, i As Integer

        ' A label is 14 pixels tall. With labels on top and a gap of 4, the images start at y =
        ' 14+4+2 = 20.
        If m_labelPosition = True Then
            yLabelOffset = 2
            If m_labelEnable Then
                yPortOffset = 14 + LabelGap + 2
            Else
                yPortOffset = 2
            End If
        Else
            yPortOffset = 2
            ' With labels below 32-pixel images and a gap of 4, the labels sit at y = 32+2+4 = 38.
            yLabelOffset = ImageSize.Height + 2 + LabelGap
        End If

        For i = 0 To 7
            'portLabel
            m_bitLabel(i).Visible = m_labelEnable
            If m_labelEnable Then
                m_bitLabel(i).Size = New Size(ImageSize.Width, 14)
                ' Bit 7 is placed leftmost. With width 32 and gap 8, bit i sits at x = (7-i)*40 +
                ' 4 + LeftOffset, so bit 7 is at 4 and bit 0 at 284.
                m_bitLabel(i).Location = New Point(CInt((7 - i) * (ImageSize.Width + ImageGap) + ImageGap / 2 + m_leftOffset), yLabelOffset)
            End If

            m_bitImage(i).Size = ImageSize
            m_bitImage(i).Location = New Point(CInt((7 - i) * (ImageSize.Width + ImageGap) + ImageGap / 2 + m_leftOffset), yPortOffset)

            If m_labelEnable Then
                ' A prefix of "P" and an empty postfix label bit 3 as "P3".
                m_bitLabel(i).Text = String.Format("{0}{1}{2}", LabelPrefix, i, LabelPostfix)
                m_bitLabel(i).ForeColor = LabelColor
                m_bitLabel(i).BackColor = LabelBackColor
            End If

            ShowBit(i)
        Next

        ' Eight images plus eight gaps, one half-gap at each end. With width 32 and gap 8 this
        ' gives 256+64 = 320 before the offsets.
        Me.Width = 8 * ImageSize.Width + 8 * ImageGap + m_leftOffset + m_rightOffset
        If m_labelEnable Then
            ' With the defaults this gives 32+4+14+8 = 58. Without labels the next line gives
            ' 32+8+4 = 44.
            Me.Height = ImageSize.Height + LabelGap + 14 + 8
        Else
            Me.Height = ImageSize.Height + LabelGap * 2 + 4
        End If
    End Sub
#End Region

#Region "Bit Operation"

    ''' <summary>
    ''' The result goes through Value, so the display redraws. For example, NotBit(0) on 6 gives 7.
    ''' A bitPos from 8 upward can push the result past 255, and then CByte throws
    ''' OverflowException.
    ''' </summary>
    Public Sub NotBit(ByVal bitPos As Integer)
        Value = CByte(Value Xor (1 << bitPos))
    End Sub

    ''' <summary>
    ''' For example, SetBit(1) on 5 gives 5 Or 2 = 7. The same overflow rule as NotBit applies.
    ''' </summary>
    Public Sub SetBit(ByVal bitPos As Integer)
        Value = CByte(Value Or (1 << bitPos))
    End Sub

    ''' <summary>
    ''' For example, ResetBit(0) on 7 gives 7 And Not 1 = 6. A bitPos of 8 or more clears nothing
    ''' here, because those bits are already outside the byte.
    ''' </summary>
    Public Sub ResetBit(ByVal bitPos As Integer)
        Value = CByte(Value And Not (1 << bitPos))
    End Sub

    Public Overridable Sub ShowBit(ByVal bitPos As Integer)
        ' Any nonzero result means the bit is set. If the matching key is not in the list, the
        ' picture keeps whatever image it already had.
        If Value And 2 ^ bitPos Then
            If ImageList1.Images.ContainsKey(BITON) Then
                m_bitImage(bitPos).Image = ImageList(BITON)
            End If
        Else
            If ImageList1.Images.ContainsKey(BITOFF) Then
                m_bitImage(bitPos).Image = ImageList(BITOFF)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Redraws all eight bits through the overridable ShowBit, so an override also applies here.
    ''' </summary>
    Public Overloads Sub ShowValue()
        Dim i As Integer
        For i = 0 To 7
            ShowBit(i)
        Next
    End Sub

#End Region

#Region "Event Handler"

    ''' <summary>
    ''' Called when this port value changed.
    ''' </summary>
    ''' <param name="sender">Control issue this event.</param>
    ''' <param name="bitPosition">bit order changed.</param>
    Public Shadows Event PortValueChanged( _
      ByVal sender As PortView, _
      ByVal bitPosition As Integer _
    )

    Private Sub PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        PictureBox1.Click, PictureBox2.Click, PictureBox3.Click, PictureBox4.Click, _
        PictureBox5.Click, PictureBox6.Click, PictureBox7.Click, PictureBox8.Click

        ' The designer Tag on each picture box holds its bit number, from "0" on PictureBox1 up to
        ' PictureBox8. Handlers get that index and can then call NotBit or SetBit themselves.
        RaiseEvent PortValueChanged(Me, CType(CType(sender, PictureBox).Tag, Integer))
    End Sub

#End Region

End Class
