' Paints a Button subclass by hand from separate border, fill, image and text settings for each of
' three modes, held in three-element arrays that drawing indexes by Value_Mode - 1. Each setting
' has a general property backed by a G-suffixed field, plus per-mode properties suffixed 1 to 3.
' The general setter copies into all three slots, and a per-mode setter whose mode is current
' mirrors back into the general field. SetGeneral and SetSpecific stop those two directions from
' calling each other endlessly. Mouse overrides switch Value_Mode, optionally latching a toggle in
' State, and redraws go through SetButton, SetBorder and SetText.
Option Explicit On 
Option Strict On
''' <summary>
''' DefaultProperty makes Text the property the designer selects first, and ToolboxBitmap loads the
''' toolbox icon from a resource named MileVel.bmp found next to the MileVel type.
''' </summary>
<System.ComponentModel.DefaultProperty("Text"), System.Drawing.ToolboxBitmap(GetType(MileVel), "MileVel.bmp")> _
        Public Class MileVel
    Inherits System.Windows.Forms.Button

    ''' <summary>
    ''' Latched look of a toggle (SeeSaw) button. OnMouseDown flips it between Normal and Clicked,
    ''' and the Mode setter copies Normal or Clicked into it. With SeeSaw on, the mouse handlers set
    ''' Value_Mode from it rather than from the pointer. Only Normal and Clicked are ever assigned
    ''' to it, so through the mouse handlers a toggle never shows the MouseMove look.
    ''' </summary>
    Private State As BMode = BMode.Normal
    ''' <summary>
    ''' Set by OnMouseDown and cleared by OnMouseUp and OnMouseLeave. While it is True, OnMouseMove
    ''' leaves the pressed look on screen instead of switching to the MouseMove look.
    ''' </summary>
    Private ButtonClicked As Boolean                 'Permet d'interdire de faire un Onmove si deja fais
    ''' <summary>
    ''' True once OnMouseMove has handled the pointer's arrival, so further moves neither change the
    ''' mode nor repaint. OnMouseDown, OnMouseUp and OnMouseLeave clear it, which lets the next move
    ''' be handled again.
    ''' </summary>
    Private ButtonOnMove As Boolean
    ''' <summary>
    ''' True while a general setter pushes its value into the three per-mode setters. Those setters
    ''' check it and skip writing back into the general property, which would otherwise re-enter the
    ''' general setter.
    ''' </summary>
    Private SetGeneral As Boolean
    ''' <summary>
    ''' True while a per-mode setter, or the Mode setter, writes into a general property. The
    ''' general setter then only stores its G field; it neither fans the value out to the three
    ''' modes nor repaints.
    ''' </summary>
    Private SetSpecific As Boolean

    ''' <summary>
    ''' In Visual Basic the instance field initializers below run right after MyBase.New returns and
    ''' before InitializeComponent, so every per-mode array already holds its defaults by then.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        InitializeComponent()

    End Sub

#Region "Mise en forme du contrôle : Variables Privées"
    ''' <summary>
    ''' The G-suffixed fields mirror whichever mode was last pushed into them and feed only the
    ''' general getters. SetButton, SetBorder and SetText read nothing but the three-element arrays,
    ''' Value_Type and the control's size and BackColor.
    ''' </summary>
    Private Value_ViewBorderG As Boolean = True                     'True=Border visible
    Private Value_BorderTypeG As BrdType = BrdType.Simple
    Private Value_BorderColorG As Color = Color.Black
    Private Value_BorderBrushColorG As Color = Color.White
    ''' <summary>
    ''' Starts at 1, the lowest width the BorderSize setters accept; they clamp every assignment
    ''' into 1 to 25.
    ''' </summary>
    Private Value_BorderSizeG As Int16 = 1
    Private Value_BorderCompoundArrayG As BrdCompoundArray = BrdCompoundArray.Simple
    Private Value_BorderDashCapG As System.Drawing.Drawing2D.DashCap = Drawing2D.DashCap.Flat
    Private Value_BorderDashStyleG As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    ''' <summary>
    ''' Left at the Int16 default of 0, inside the -100 to 100 range the offset setters enforce.
    ''' </summary>
    Private Value_BorderDashOffsetG As Int16
    Private Value_BorderHatchStyleG As Drawing2D.HatchStyle = Drawing2D.HatchStyle.BackwardDiagonal
    Private Value_BorderGradiantDegreeG As Int16 = 45
    ''' <summary>
    ''' Per-mode border settings. Slot 0 is the Normal look, slot 1 the MouseMove look and slot 2
    ''' the Clicked look; the properties ending in 1, 2 and 3 read and write these slots in that
    ''' order.
    ''' </summary>
    Private Value_ViewBorder() As Boolean = New Boolean() {True, True, True}                           'True=Border visible
    Private Value_BorderType() As BrdType = New BrdType() {BrdType.Simple, BrdType.Simple, BrdType.Simple}
    Private Value_BorderColor() As Color = New Color() {Color.Black, Color.Black, Color.Black}
    Private Value_BorderBrushColor() As Color = New Color() {Color.White, Color.White, Color.White}
    Private Value_BorderSize() As Int16 = New Int16() {1, 1, 1}
    Private Value_BorderCompoundArray() As BrdCompoundArray = New BrdCompoundArray() {BrdCompoundArray.Simple, BrdCompoundArray.Simple, BrdCompoundArray.Simple}
    Private Value_BorderDashCap() As System.Drawing.Drawing2D.DashCap = New Drawing2D.DashCap() {Drawing2D.DashCap.Flat, Drawing2D.DashCap.Flat, Drawing2D.DashCap.Flat}
    Private Value_BorderDashStyle() As System.Drawing.Drawing2D.DashStyle = New Drawing2D.DashStyle() {Drawing2D.DashStyle.Solid, Drawing2D.DashStyle.Solid, Drawing2D.DashStyle.Solid}
    Private Value_BorderDashOffset() As Int16 = New Int16() {0, 0, 0}
    Private Value_BorderHatchStyle() As Drawing2D.HatchStyle = New Drawing2D.HatchStyle() {Drawing2D.HatchStyle.BackwardDiagonal, Drawing2D.HatchStyle.BackwardDiagonal, Drawing2D.HatchStyle.BackwardDiagonal}
    ''' <summary>
    ''' Starts at 45 degrees, inside the -360 to 360 range the gradient setters clamp to. The angle
    ''' only matters when the matching border type is Gradiant.
    ''' </summary>
    Private Value_BorderGradiantDegree() As Int16 = New Int16() {45, 45, 45}

    ''' <summary>
    ''' General fill settings, mirrored like the border ones and never read while drawing.
    ''' </summary>
    Private Value_FillTypeG As FillType = FillType.Simple                     'Type de Remplissage
    Private Value_FillColorG As Color = Color.White                              'Couleur de remplissage du Controle
    ''' <summary>
    ''' The yellow only shows once the fill type is HatchBrush or Gradiant, since a Simple fill
    ''' paints FillColor alone.
    ''' </summary>
    Private Value_FillBrushColorG As Color = Color.Yellow                              'Couleur de remplissage du Controle
    Private Value_FillHatchStyleG As System.Drawing.Drawing2D.HatchStyle = Drawing2D.HatchStyle.BackwardDiagonal
    Private Value_FillGradiantDegreeG As Int16 = 45
    Private Value_ImageG As Image                                       'Image de remplissage du Controle
    Private Value_ImageAlignG As System.Drawing.ContentAlignment = Drawing.ContentAlignment.MiddleCenter
    ''' <summary>
    ''' Both stay 0 until an image is assigned, when the image setters copy its pixel size here. A
    ''' width or height set afterwards stretches the picture rather than cropping it.
    ''' </summary>
    Private Value_ImageWidthG As Int16                                      'Largeur de l'image affichée
    Private Value_ImageHeightG As Int16                                     'Hauteur de l'image affichée

    ''' <summary>
    ''' Per-mode fill settings, in the same slot order as the border arrays.
    ''' </summary>
    Private Value_FillType() As FillType = New FillType() {FillType.Simple, FillType.Simple, FillType.Simple}                     'Type de Remplissage
    Private Value_FillColor() As Color = New Color() {Color.White, Color.White, Color.White}                            'Couleur de remplissage du Controle
    Private Value_FillBrushColor() As Color = New Color() {Color.Yellow, Color.Yellow, Color.Yellow}                            'Couleur de remplissage du Controle
    Private Value_FillHatchStyle() As System.Drawing.Drawing2D.HatchStyle = New Drawing2D.HatchStyle() {Drawing2D.HatchStyle.BackwardDiagonal, Drawing2D.HatchStyle.BackwardDiagonal, Drawing2D.HatchStyle.BackwardDiagonal}
    Private Value_FillGradiantDegree() As Int16 = New Int16() {45, 45, 45}
    ''' <summary>
    ''' A Nothing slot makes SetButton skip the image step for that mode, leaving only fill, border
    ''' and text.
    ''' </summary>
    Private Value_Image() As Image = New Image() {Nothing, Nothing, Nothing}                                    'Image de remplissage du Controle
    Private Value_ImageAlign() As System.Drawing.ContentAlignment = New Drawing.ContentAlignment() {Drawing.ContentAlignment.MiddleCenter, Drawing.ContentAlignment.MiddleCenter, Drawing.ContentAlignment.MiddleCenter}
    ''' <summary>
    ''' Stretch size of each mode's picture, and the size subtracted when centering or
    ''' right-aligning it. It stays 0 until an image or an explicit size is assigned.
    ''' </summary>
    Private Value_ImageWidth() As Int16 = New Int16() {0, 0, 0}                                      'Largeur de l'image affichée
    Private Value_ImageHeight() As Int16 = New Int16() {0, 0, 0}                                     'Hauteur de l'image affichée

    Private Value_TextG As String = ""                                  'Texte à afficher dans le contrôle
    ''' <summary>
    ''' Starts False while the per-mode Value_ViewText slots start True. Drawing reads the slots, so
    ''' text shows by default even though the ViewText getter returns False until a Mode assignment
    ''' or a ViewText assignment updates this field.
    ''' </summary>
    Private Value_ViewTextG As Boolean                                  'True=Texte Visible
    ''' <summary>
    ''' Starts at MiddleLeft while each per-mode slot starts at MiddleCenter. Only the slots affect
    ''' drawing, so new text is centered.
    ''' </summary>
    Private Value_TextAlignG As System.Drawing.ContentAlignment = Drawing.ContentAlignment.MiddleLeft       'Alignement du Texte
    Private Value_TextColorG As Color = Color.Black                              'couleur du Texte
    ''' <summary>
    ''' Each control creates its own 12-point font here, and the Font and TextFont getters return
    ''' this object.
    ''' </summary>
    Private Value_TextFontG As Font = New Font("Microsoft Sans Serif", 12.0!)           'Fonte du Texte


    ''' <summary>
    ''' Per-mode text, empty in every mode until Text or one of Text1 to Text3 is assigned.
    ''' </summary>
    Private Value_Text() As String = New String() {"", "", ""}                                       'Texte à afficher dans le contrôle
    Private Value_ViewText() As Boolean = New Boolean() {True, True, True}                                  'True=Texte Visible
    Private Value_TextAlign() As System.Drawing.ContentAlignment = New Drawing.ContentAlignment() {Drawing.ContentAlignment.MiddleCenter, Drawing.ContentAlignment.MiddleCenter, Drawing.ContentAlignment.MiddleCenter}        'Alignement du Texte
    ''' <summary>
    ''' ForeColor here is this class's shadowing property, which returns TextColor and so
    ''' Value_TextColorG. That field is initialized earlier in declaration order, so all three slots
    ''' start Black.
    ''' </summary>
    Private Value_TextColor() As Color = New Color() {ForeColor, ForeColor, ForeColor}                             'couleur du Texte
    ''' <summary>
    ''' Font resolves to the shadowing property below, which returns Value_TextFontG. All three
    ''' slots therefore hold the very same 12-point font object created for that field.
    ''' </summary>
    Private Value_TextFont() As Font = New Font() {Font, Font, Font}          'Fonte du Texte

    ''' <summary>
    ''' Current mode. Drawing and the Mode setter use Value_Mode - 1 as the slot index, so Normal,
    ''' MouseMove and Clicked must come out as 0, 1 and 2, matching the suffixes 1, 2 and 3. Any
    ''' other value sends that indexing out of the arrays' range.
    ''' </summary>
    Private Value_Mode As BMode = BMode.Normal                          'Mode du Bouton (normal, surbrillé, enfoncé)
    ''' <summary>
    ''' ThreeD adds white, gray or black edge lines in SetButton and insets the border rectangle one
    ''' more pixel in SetBorder. It also shifts a pressed button's image and text one pixel right
    ''' and down.
    ''' </summary>
    Private Value_Type As BType = BType.Flat                            'Type d'afficahge du bouton (normal, 3D)
    ''' <summary>
    ''' When True, each mouse press toggles State and the button stays in that look instead of
    ''' springing back.
    ''' </summary>
    Private Value_SeeSaw As Boolean = False                             'Le Bouton est t'il une bascule
#End Region

#Region "Mise en forme du contrôle : Propriétés visuelles"

#Region "Mise en forme du contrôle : Propriétés visuelles: Bordure"
    ''' <summary>
    ''' General setters all work the same way. They store the G field, then, unless a per-mode
    ''' setter is the caller (SetSpecific up), raise SetGeneral, assign the value to the 1, 2 and 3
    ''' properties, lower SetGeneral and repaint the current slot. The per-mode setter for the
    ''' current mode repaints too, so one assignment paints twice. Turning ViewBorder off here
    ''' removes the border from all three looks.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine si le contrôle a une bordure ou non")> _
    Public Property ViewBorder() As Boolean
        Get
            Return Value_ViewBorderG
        End Get
        Set(ByVal Value As Boolean)
            Value_ViewBorderG = Value

            If Not SetSpecific Then
                SetGeneral = True
                Me.ViewBorder1 = Value_ViewBorderG
                Me.ViewBorder2 = Value_ViewBorderG
                Me.ViewBorder3 = Value_ViewBorderG
                SetGeneral = False
                ' CType(Value_Mode - 1, Int16) turns the current mode into its slot number, 2 for
                ' Clicked, matching the n parameter SetButton indexes with.
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Selects how SetBorder builds its pen. Simple gives a solid pen in BorderColor, HatchBrush a
    ''' pen filled with a hatch of BorderBrushColor over BorderColor, and Gradiant a pen blending
    ''' BorderColor into BorderBrushColor at BorderGradiantDegree.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le type de bordure")> _
        Public Property BorderType() As BrdType
        Get
            Return Value_BorderTypeG
        End Get
        Set(ByVal Value As BrdType)
            Value_BorderTypeG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderType1 = Value_BorderTypeG
                Me.BorderType2 = Value_BorderTypeG
                Me.BorderType3 = Value_BorderTypeG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Always the pen's main color: the whole stroke for Simple, the hatch background for
    ''' HatchBrush and the gradient's starting color for Gradiant.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la couleur de bordure")> _
        Public Property BorderColor() As Color
        Get
            Return Value_BorderColorG
        End Get
        Set(ByVal Value As Color)
            Value_BorderColorG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderColor1 = Value_BorderColorG
                Me.BorderColor2 = Value_BorderColorG
                Me.BorderColor3 = Value_BorderColorG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Has no effect on a Simple border. It is the hatch lines' color for HatchBrush and the
    ''' gradient's ending color for Gradiant.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la couleur du pinceau de la bordure")> _
        Public Property BorderBrushColor() As Color
        Get
            Return Value_BorderBrushColorG
        End Get
        Set(ByVal Value As Color)
            Value_BorderBrushColorG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderBrushColor1 = Value_BorderBrushColorG
                Me.BorderBrushColor2 = Value_BorderBrushColorG
                Me.BorderBrushColor3 = Value_BorderBrushColorG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' The clamp runs before anything is stored, so the three modes receive the clamped value: 0 or
    ''' -3 becomes 1, and 40 becomes 25.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine l'épaisseur de la bordure")> _
        Public Property BorderSize() As Int16
        Get
            Return Value_BorderSizeG
        End Get
        Set(ByVal Value As Int16)
            If Value < 1 Then Value = 1
            If Value > 25 Then Value = 25
            Value_BorderSizeG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderSize1 = Value_BorderSizeG
                Me.BorderSize2 = Value_BorderSizeG
                Me.BorderSize3 = Value_BorderSizeG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property


    ''' <summary>
    ''' Picks one of the line patterns SetBorder writes into Pen.CompoundArray. Any value other than
    ''' Simple also makes a repaint from OnPaint or OnResize first overwrite the border band in
    ''' BackColor, so the gaps between lines do not show older drawing.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le nombre de lignes constituant le tracé de la bordure")> _
        Public Property BorderCompoundArray() As BrdCompoundArray
        Get
            Return Value_BorderCompoundArrayG
        End Get
        Set(ByVal Value As BrdCompoundArray)
            Value_BorderCompoundArrayG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderCompoundArray1 = Value_BorderCompoundArrayG
                Me.BorderCompoundArray2 = Value_BorderCompoundArrayG
                Me.BorderCompoundArray3 = Value_BorderCompoundArrayG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Shape given to each end of each dash. With a Solid dash style there are no dash ends, so the
    ''' setting has no visible effect.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le tracé de la bordure")> _
        Public Property BorderDashCap() As System.Drawing.Drawing2D.DashCap
        Get
            Return Value_BorderDashCapG
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashCap)
            Value_BorderDashCapG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderDashCap1 = Value_BorderDashCapG
                Me.BorderDashCap2 = Value_BorderDashCapG
                Me.BorderDashCap3 = Value_BorderDashCapG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la terminaison du tracé de la bordure")> _
        Public Property BorderDashStyle() As System.Drawing.Drawing2D.DashStyle
        Get
            Return Value_BorderDashStyleG
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashStyle)
            ' Custom is swapped for Solid before storing, so every stored style is one of the
            ' predefined patterns and SetBorder never has to supply a dash pattern of its own.
            If Value = Drawing2D.DashStyle.Custom Then
                Value = Drawing2D.DashStyle.Solid
            End If
            Value_BorderDashStyleG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderDashStyle1 = Value_BorderDashStyleG
                Me.BorderDashStyle2 = Value_BorderDashStyleG
                Me.BorderDashStyle3 = Value_BorderDashStyleG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Shifts where the dash pattern starts along the border; the value is passed straight to
    ''' Pen.DashOffset.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le tracé de la bordure")> _
        Public Property BorderDashOffset() As Int16
        Get
            Return Value_BorderDashOffsetG
        End Get
        Set(ByVal Value As Int16)
            ' Clamped to -100 to 100: 250 is stored as 100 and -150 as -100, and the clamped value
            ' is what the three modes receive.
            If Value < -100 Then Value = -100
            If Value > 100 Then Value = 100
            Value_BorderDashOffsetG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderDashOffset1 = Value_BorderDashOffsetG
                Me.BorderDashOffset2 = Value_BorderDashOffsetG
                Me.BorderDashOffset3 = Value_BorderDashOffsetG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Pattern of the hatch, used only when BorderType is HatchBrush; other border types ignore it.
    ''' </summary>
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le style de pinceau de la bordure")> _
        Public Property BorderHatchStyle() As Drawing2D.HatchStyle
        Get
            Return Value_BorderHatchStyleG
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)
            Value_BorderHatchStyleG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderHatchStyle1 = Value_BorderHatchStyleG
                Me.BorderHatchStyle2 = Value_BorderHatchStyleG
                Me.BorderHatchStyle3 = Value_BorderHatchStyleG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le degré d'orientation de la couleur de remplissage de la bordure [BorderType=Gradiant]")> _
        Public Property BorderGradiantDegree() As Int16
        Get
            Return Value_BorderGradiantDegreeG
        End Get
        Set(ByVal Value As Int16)
            ' Clamped to -360 to 360 before it reaches the modes, so 400 is stored as 360 and -720
            ' as -360. SetBorder passes it as the gradient angle in degrees.
            If Value < -360 Then Value = -360
            If Value > 360 Then Value = 360
            Value_BorderGradiantDegreeG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.BorderGradiantDegree1 = Value_BorderGradiantDegreeG
                Me.BorderGradiantDegree2 = Value_BorderGradiantDegreeG
                Me.BorderGradiantDegree3 = Value_BorderGradiantDegreeG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property
    'Toutes ces propriétés sont associées au mode normal
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine si le contrôle a une bordure ou non")> _
    Public Property ViewBorder1() As Boolean
        Get
            Return Value_ViewBorder(0)
        End Get
        Set(ByVal Value As Boolean)

            ' Per-mode setters mirror the general pattern. They store the slot and, only if it is
            ' the current mode's, copy the value into the general property under SetSpecific
            ' (skipped when the general setter is the caller) and repaint slot 0. While another
            ' mode is current nothing is repainted and the general value is untouched, so the
            ' change first appears when Normal is entered again.
            Value_ViewBorder(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    ' Example: with Normal current, ViewBorder1 = False stores False in slot 0.
                    ' ViewBorder then stores False in its G field without touching slots 1 and 2,
                    ' and the repaint below draws Normal with no border while the other two looks
                    ' keep theirs.
                    SetSpecific = True
                    Me.ViewBorder = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le type de bordure")> _
        Public Property BorderType1() As BrdType
        Get
            Return Value_BorderType(0)
        End Get
        Set(ByVal Value As BrdType)

            ' Slot 0's border type. The MouseMove and Clicked looks keep their own until
            ' BorderType2, BorderType3 or the general BorderType changes them.
            Value_BorderType(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderType = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la couleur de bordure")> _
        Public Property BorderColor1() As Color
        Get
            Return Value_BorderColor(0)
        End Get
        Set(ByVal Value As Color)

            Value_BorderColor(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la couleur du pinceau de la bordure")> _
        Public Property BorderBrushColor1() As Color
        Get
            Return Value_BorderBrushColor(0)
        End Get
        Set(ByVal Value As Color)

            Value_BorderBrushColor(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderBrushColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine l'épaisseur de la bordure")> _
        Public Property BorderSize1() As Int16
        Get
            Return Value_BorderSize(0)
        End Get
        Set(ByVal Value As Int16)
            ' The same 1 to 25 clamp as BorderSize, applied here too because a per-mode property
            ' can be assigned directly. When BorderSize is the caller, the value already lies in
            ' range.
            If Value < 1 Then Value = 1
            If Value > 25 Then Value = 25
            Value_BorderSize(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderSize = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le nombre de lignes constituant le tracé de la bordure")> _
        Public Property BorderCompoundArray1() As BrdCompoundArray
        Get
            Return Value_BorderCompoundArray(0)
        End Get
        Set(ByVal Value As BrdCompoundArray)

            ' Slot 0's band pattern. Any pattern but Simple also makes the Normal look's repaints
            ' from OnPaint and OnResize erase the border band first.
            Value_BorderCompoundArray(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderCompoundArray = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le tracé de la bordure")> _
        Public Property BorderDashCap1() As System.Drawing.Drawing2D.DashCap
        Get
            Return Value_BorderDashCap(0)
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashCap)

            Value_BorderDashCap(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashCap = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la terminaison du tracé de la bordure")> _
        Public Property BorderDashStyle1() As System.Drawing.Drawing2D.DashStyle
        Get
            Return Value_BorderDashStyle(0)
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashStyle)
            ' Custom becomes Solid here as well, since this setter can be reached without going
            ' through BorderDashStyle.
            If Value = Drawing2D.DashStyle.Custom Then
                Value = Drawing2D.DashStyle.Solid
            End If
            Value_BorderDashStyle(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le tracé de la bordure")> _
        Public Property BorderDashOffset1() As Int16
        Get
            Return Value_BorderDashOffset(0)
        End Get
        Set(ByVal Value As Int16)
            ' Same -100 to 100 clamp as BorderDashOffset, repeated for direct per-mode
            ' assignments.
            If Value < -100 Then Value = -100
            If Value > 100 Then Value = 100
            Value_BorderDashOffset(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashOffset = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le style de pinceau de la bordure")> _
        Public Property BorderHatchStyle1() As Drawing2D.HatchStyle
        Get
            Return Value_BorderHatchStyle(0)
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)

            Value_BorderHatchStyle(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderHatchStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le degré d'orientation de la couleur de remplissage de la bordure [BorderType=Gradiant]")> _
        Public Property BorderGradiantDegree1() As Int16
        Get
            Return Value_BorderGradiantDegree(0)
        End Get
        Set(ByVal Value As Int16)
            ' Same -360 to 360 clamp as BorderGradiantDegree, applied to slot 0 only.
            If Value < -360 Then Value = -360
            If Value > 360 Then Value = 360
            Value_BorderGradiantDegree(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderGradiantDegree = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    'Toutes ces propriétés sont associées au mode surbrillé
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine si le contrôle a une bordure ou non")> _
    Public Property ViewBorder2() As Boolean
        Get
            Return Value_ViewBorder(1)
        End Get
        Set(ByVal Value As Boolean)

            ' Slot 1 is drawn only while Value_Mode is MouseMove. For a SeeSaw button the mouse
            ' handlers never choose that mode, so slot 1 can then appear only through the Mode
            ' property.
            Value_ViewBorder(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ViewBorder = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le type de bordure")> _
        Public Property BorderType2() As BrdType
        Get
            Return Value_BorderType(1)
        End Get
        Set(ByVal Value As BrdType)

            ' Lets the MouseMove look use a different pen kind from the other two, such as a
            ' gradient border only while the pointer is over a plain button.
            Value_BorderType(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderType = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la couleur de bordure")> _
        Public Property BorderColor2() As Color
        Get
            Return Value_BorderColor(1)
        End Get
        Set(ByVal Value As Color)

            Value_BorderColor(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la couleur du pinceau de la bordure")> _
        Public Property BorderBrushColor2() As Color
        Get
            Return Value_BorderBrushColor(1)
        End Get
        Set(ByVal Value As Color)

            Value_BorderBrushColor(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderBrushColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine l'épaisseur de la bordure")> _
        Public Property BorderSize2() As Int16
        Get
            Return Value_BorderSize(1)
        End Get
        Set(ByVal Value As Int16)
            ' Clamped like the other sizes: BorderSize2 = 30 stores 25 in slot 1, and the
            ' MouseMove look changes on screen only when that mode is current.
            If Value < 1 Then Value = 1
            If Value > 25 Then Value = 25
            Value_BorderSize(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderSize = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le nombre de lignes constituant le tracé de la bordure")> _
        Public Property BorderCompoundArray2() As BrdCompoundArray
        Get
            Return Value_BorderCompoundArray(1)
        End Get
        Set(ByVal Value As BrdCompoundArray)

            Value_BorderCompoundArray(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderCompoundArray = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le tracé de la bordure")> _
        Public Property BorderDashCap2() As System.Drawing.Drawing2D.DashCap
        Get
            Return Value_BorderDashCap(1)
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashCap)

            Value_BorderDashCap(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashCap = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la terminaison du tracé de la bordure")> _
        Public Property BorderDashStyle2() As System.Drawing.Drawing2D.DashStyle
        Get
            Return Value_BorderDashStyle(1)
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashStyle)
            ' Custom is replaced by Solid for slot 1 as well.
            If Value = Drawing2D.DashStyle.Custom Then
                Value = Drawing2D.DashStyle.Solid
            End If
            Value_BorderDashStyle(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le tracé de la bordure")> _
        Public Property BorderDashOffset2() As Int16
        Get
            Return Value_BorderDashOffset(1)
        End Get
        Set(ByVal Value As Int16)
            ' Offsets outside -100 to 100 are pulled to the nearest bound before slot 1 stores
            ' them.
            If Value < -100 Then Value = -100
            If Value > 100 Then Value = 100
            Value_BorderDashOffset(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashOffset = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le style de pinceau de la bordure")> _
        Public Property BorderHatchStyle2() As Drawing2D.HatchStyle
        Get
            Return Value_BorderHatchStyle(1)
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)

            Value_BorderHatchStyle(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderHatchStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le degré d'orientation de la couleur de remplissage de la bordure [BorderType=Gradiant]")> _
        Public Property BorderGradiantDegree2() As Int16
        Get
            Return Value_BorderGradiantDegree(1)
        End Get
        Set(ByVal Value As Int16)
            ' Clamped to -360 to 360 for slot 1.
            If Value < -360 Then Value = -360
            If Value > 360 Then Value = 360
            Value_BorderGradiantDegree(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderGradiantDegree = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property


    'Toutes ces propriétés sont associées au mode Enfoncé
    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine si le contrôle a une bordure ou non")> _
    Public Property ViewBorder3() As Boolean
        Get
            Return Value_ViewBorder(2)
        End Get
        Set(ByVal Value As Boolean)

            ' Slot 2 is the Clicked look. It shows while a mouse button is held down on a plain
            ' button, or for as long as a SeeSaw button stays latched in State.
            Value_ViewBorder(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ViewBorder = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le type de bordure")> _
        Public Property BorderType3() As BrdType
        Get
            Return Value_BorderType(2)
        End Get
        Set(ByVal Value As BrdType)

            Value_BorderType(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderType = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la couleur de bordure")> _
        Public Property BorderColor3() As Color
        Get
            Return Value_BorderColor(2)
        End Get
        Set(ByVal Value As Color)

            ' Example: BorderColor3 = Red with Normal current writes only slot 2. The general
            ' BorderColor and the screen stay as they are, and the red border appears on the next
            ' press.
            Value_BorderColor(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la couleur du pinceau de la bordure")> _
        Public Property BorderBrushColor3() As Color
        Get
            Return Value_BorderBrushColor(2)
        End Get
        Set(ByVal Value As Color)

            Value_BorderBrushColor(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderBrushColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine l'épaisseur de la bordure")> _
        Public Property BorderSize3() As Int16
        Get
            Return Value_BorderSize(2)
        End Get
        Set(ByVal Value As Int16)
            ' Clamped to 1 to 25 before slot 2 stores the size. With the ThreeD type, SetBorder
            ' insets this border one more pixel on each side.
            If Value < 1 Then Value = 1
            If Value > 25 Then Value = 25
            Value_BorderSize(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderSize = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le nombre de lignes constituant le tracé de la bordure")> _
        Public Property BorderCompoundArray3() As BrdCompoundArray
        Get
            Return Value_BorderCompoundArray(2)
        End Get
        Set(ByVal Value As BrdCompoundArray)

            Value_BorderCompoundArray(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderCompoundArray = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le tracé de la bordure")> _
        Public Property BorderDashCap3() As System.Drawing.Drawing2D.DashCap
        Get
            Return Value_BorderDashCap(2)
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashCap)

            Value_BorderDashCap(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashCap = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine la terminaison du tracé de la bordure")> _
        Public Property BorderDashStyle3() As System.Drawing.Drawing2D.DashStyle
        Get
            Return Value_BorderDashStyle(2)
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashStyle)
            ' Custom becomes Solid for slot 2 as well.
            If Value = Drawing2D.DashStyle.Custom Then
                Value = Drawing2D.DashStyle.Solid
            End If
            Value_BorderDashStyle(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le tracé de la bordure")> _
        Public Property BorderDashOffset3() As Int16
        Get
            Return Value_BorderDashOffset(2)
        End Get
        Set(ByVal Value As Int16)
            ' Slot 2 gets the same -100 to 100 clamp.
            If Value < -100 Then Value = -100
            If Value > 100 Then Value = 100
            Value_BorderDashOffset(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderDashOffset = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le style de pinceau de la bordure")> _
        Public Property BorderHatchStyle3() As Drawing2D.HatchStyle
        Get
            Return Value_BorderHatchStyle(2)
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)

            Value_BorderHatchStyle(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderHatchStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Bordure"), System.ComponentModel.Description("Détermine le degré d'orientation de la couleur de remplissage de la bordure [BorderType=Gradiant]")> _
        Public Property BorderGradiantDegree3() As Int16
        Get
            Return Value_BorderGradiantDegree(2)
        End Get
        Set(ByVal Value As Int16)
            ' Slot 2 gets the same -360 to 360 clamp.
            If Value < -360 Then Value = -360
            If Value > 360 Then Value = 360
            Value_BorderGradiantDegree(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.BorderGradiantDegree = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

#End Region

#Region "Mise en forme du contrôle : Propriétés visuelles: Remplissage"
    ''' <summary>
    ''' Chooses the interior brush in SetButton. Simple paints FillColor alone, HatchBrush draws
    ''' FillHatchStyle lines in FillBrushColor over FillColor, and Gradiant blends FillColor into
    ''' FillBrushColor at FillGradiantDegree.
    ''' </summary>
    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le type de pinceau du bouton")> _
        Public Property FillType() As FillType
        Get
            Return Value_FillTypeG
        End Get
        Set(ByVal Value As FillType)
            Value_FillTypeG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.FillType1 = Value_FillTypeG
                Me.FillType2 = Value_FillTypeG
                Me.FillType3 = Value_FillTypeG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property
    ''' <summary>
    ''' Covers the rectangle inside the border in every fill type: as the plain color, the hatch
    ''' background or the gradient's start.
    ''' </summary>
    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine la couleur de remplissage du bouton")> _
        Public Property FillColor() As Color
        Get
            Return Value_FillColorG
        End Get
        Set(ByVal Value As Color)
            Value_FillColorG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.FillColor1 = Value_FillColorG
                Me.FillColor2 = Value_FillColorG
                Me.FillColor3 = Value_FillColorG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Unused by a Simple fill. It is the hatch line color for HatchBrush and the gradient's end
    ''' color for Gradiant.
    ''' </summary>
    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine la couleur du pinceau de remplissage du bouton")> _
        Public Property FillBrushColor() As Color
        Get
            Return Value_FillBrushColorG
        End Get
        Set(ByVal Value As Color)
            Value_FillBrushColorG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.FillBrushColor1 = Value_FillBrushColorG
                Me.FillBrushColor2 = Value_FillBrushColorG
                Me.FillBrushColor3 = Value_FillBrushColorG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Read only when the fill type is HatchBrush.
    ''' </summary>
    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le style de remplissage de la bordure" & vbCrLf & "[Fill1Type=HatchBrush]")> _
        Public Property FillHatchStyle() As Drawing2D.HatchStyle
        Get
            Return Value_FillHatchStyleG
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)
            Value_FillHatchStyleG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.FillHatchStyle1 = Value_FillHatchStyleG
                Me.FillHatchStyle2 = Value_FillHatchStyleG
                Me.FillHatchStyle3 = Value_FillHatchStyleG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le degré d'orientation de remplissage du bouton" & vbCrLf & "[Fill1Type=Gradiant]")> _
        Public Property FillGradiantDegree() As Int16
        Get
            Return Value_FillGradiantDegreeG
        End Get
        Set(ByVal Value As Int16)
            ' Angle of the fill gradient in degrees, clamped like the border gradient, so 500
            ' becomes 360 before any mode receives it.
            If Value < -360 Then Value = -360
            If Value > 360 Then Value = 360
            Value_FillGradiantDegreeG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.FillGradiantDegree1 = Value_FillGradiantDegreeG
                Me.FillGradiantDegree2 = Value_FillGradiantDegreeG
                Me.FillGradiantDegree3 = Value_FillGradiantDegreeG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property
    ''' <summary>
    ''' Shadows ButtonBase.Image, so the base button never gets the picture and all drawing uses the
    ''' per-mode slots. Assigning an image first sets ImageWidth and ImageHeight from its pixel
    ''' size. Those setters fan the sizes out to all three modes and repaint before the image itself
    ''' is fanned out.
    ''' </summary>
    <System.ComponentModel.Category("Remplissage"), _
         System.ComponentModel.Description("Image à afficher dans le bouton quelque soit son mode. - Image en cours.")> _
    Public Overridable Shadows Property Image() As Image
        Get
            Return Value_ImageG
        End Get
        Set(ByVal Value As Image)

            Value_ImageG = Value
            ' CType to Int16 throws OverflowException for an image over 32767 pixels wide or high.
            ' Assigning Nothing skips both lines, so the previous sizes stay stored.
            If Not IsNothing(Value_ImageG) Then Me.ImageWidth = CType(Value_ImageG.Width, Int16)
            If Not IsNothing(Value_ImageG) Then Me.ImageHeight = CType(Value_ImageG.Height, Int16)

            If Not SetSpecific Then
                SetGeneral = True
                Me.Image1 = Value_ImageG
                Me.Image2 = Value_ImageG
                Me.Image3 = Value_ImageG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' SetButton maps the nine alignments onto three horizontal cases (left, center, right) and
    ''' three vertical ones (top, middle, bottom). The default is centered both ways.
    ''' </summary>
    <System.ComponentModel.Category("Remplissage"), _
           System.ComponentModel.Description("Alignement de l'image à afficher dans le bouton quelque soit son mode. - Alignement en cours.")> _
    Public Overridable Shadows Property ImageAlign() As System.Drawing.ContentAlignment
        Get
            Return Value_ImageAlignG
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)

            Value_ImageAlignG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.ImageAlign1 = Value_ImageAlignG
                Me.ImageAlign2 = Value_ImageAlignG
                Me.ImageAlign3 = Value_ImageAlignG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Drawn width in pixels. SetButton stretches the picture into ImageWidth by ImageHeight, so
    ''' setting this after the image scales the picture. There is no range check, and 0 leaves
    ''' nothing visible.
    ''' </summary>
    <System.ComponentModel.Category("Remplissage"), _
           System.ComponentModel.Description("Largeur de l'image à afficher dans le bouton quelque soit son mode. - Alignement en cours.")> _
    Public Property ImageWidth() As Int16
        Get
            Return Value_ImageWidthG
        End Get
        Set(ByVal Value As Int16)

            Value_ImageWidthG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.ImageWidth1 = Value_ImageWidthG
                Me.ImageWidth2 = Value_ImageWidthG
                Me.ImageWidth3 = Value_ImageWidthG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Drawn height in pixels, treated exactly like ImageWidth, including its part in centering.
    ''' </summary>
    <System.ComponentModel.Category("Remplissage"), _
           System.ComponentModel.Description("Hauteur de l'image à afficher dans le bouton quelque soit son mode. - Alignement en cours.")> _
    Public Property ImageHeight() As Int16
        Get
            Return Value_ImageHeightG
        End Get
        Set(ByVal Value As Int16)

            Value_ImageHeightG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.ImageHeight1 = Value_ImageHeightG
                Me.ImageHeight2 = Value_ImageHeightG
                Me.ImageHeight3 = Value_ImageHeightG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    'Toutes ces propriétés sont associées au mode normal
    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le type de pinceau du bouton")> _
        Public Property FillType1() As FillType
        Get
            Return Value_FillType(0)
        End Get
        Set(ByVal Value As FillType)

            ' Slot 0's brush kind. FillColor1 and FillBrushColor1 take the roles described for
            ' FillType.
            Value_FillType(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillType = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine la couleur de la barre de Remplissage")> _
        Public Property FillColor1() As Color
        Get
            Return Value_FillColor(0)
        End Get
        Set(ByVal Value As Color)

            ' Example: with Normal current, FillColor1 = Red turns slot 0 and the general
            ' FillColor red and repaints. FillColor2 and FillColor3 keep their old colors, so
            ' moving the mouse over the button shows the previous fill again.
            Value_FillColor(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine la couleur du pinceau de remplissage de la barre de Remplissage")> _
        Public Property FillBrushColor1() As Color
        Get
            Return Value_FillBrushColor(0)
        End Get
        Set(ByVal Value As Color)

            Value_FillBrushColor(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillBrushColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le style de remplissage de la bordure" & vbCrLf & "[Fill1Type=HatchBrush]")> _
        Public Property FillHatchStyle1() As Drawing2D.HatchStyle
        Get
            Return Value_FillHatchStyle(0)
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)

            Value_FillHatchStyle(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillHatchStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le degré d'orientation de la couleur du bouton" & vbCrLf & "[Fill1Type=Gradiant]")> _
        Public Property FillGradiantDegree1() As Int16
        Get
            Return Value_FillGradiantDegree(0)
        End Get
        Set(ByVal Value As Int16)
            If Value < -360 Then Value = -360
            If Value > 360 Then Value = 360
            Value_FillGradiantDegree(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillGradiantDegree = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property
    <System.ComponentModel.Category("Remplissage"), _
         System.ComponentModel.Description("Détermine l'image affichée sur le bouton")> _
    Public Property Image1() As Image
        Get
            Return Value_Image(0)
        End Get
        Set(ByVal Value As Image)

            Value_Image(0) = Value
            ' The sizes follow the new picture through ImageWidth1 and ImageHeight1, each of which
            ' repaints when Normal is current. With Normal current, assigning a picture here
            ' therefore paints three times.
            If Not IsNothing(Value_Image(0)) Then Me.ImageWidth1 = CType(Value_Image(0).Width, Int16)
            If Not IsNothing(Value_Image(0)) Then Me.ImageHeight1 = CType(Value_Image(0).Height, Int16)

            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.Image = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
          System.ComponentModel.Description("Détermine l'image affichée sur le bouton")> _
    Public Property ImageAlign1() As System.Drawing.ContentAlignment
        Get
            Return Value_ImageAlign(0)
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)

            ' Position rule for slot 0's picture. The centered and far-side cases subtract the
            ' stored size, not the picture's own.
            Value_ImageAlign(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageAlign = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
          System.ComponentModel.Description("Détermine la largeur de l'image affichée sur le bouton")> _
    Public Property ImageWidth1() As Int16
        Get
            Return Value_ImageWidth(0)
        End Get
        Set(ByVal Value As Int16)

            ' A new width alone keeps the same picture but stretches it. It also moves a centered
            ' or right-aligned picture, because SetButton derives the position from this width.
            Value_ImageWidth(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageWidth = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
         System.ComponentModel.Description("Détermine la largeur de l'image affichée sur le bouton")> _
    Public Property ImageHeight1() As Int16
        Get
            Return Value_ImageHeight(0)
        End Get
        Set(ByVal Value As Int16)

            Value_ImageHeight(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageHeight = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    'Toutes ces propriétés sont associées au mode surbrillé
    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le type de pinceau du bouton")> _
        Public Property FillType2() As FillType
        Get
            Return Value_FillType(1)
        End Get
        Set(ByVal Value As FillType)

            Value_FillType(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillType = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine la couleur de la barre de Remplissage")> _
        Public Property FillColor2() As Color
        Get
            Return Value_FillColor(1)
        End Get
        Set(ByVal Value As Color)

            ' Changes the MouseMove interior only; on a plain button it shows while the pointer is
            ' over the control and no mouse button is held.
            Value_FillColor(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillColor = Value
                    SetSpecific = False
                End If

                SetButton(Me.CreateGraphics(), 1)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine la couleur du pinceau de remplissage de la barre de Remplissage")> _
        Public Property FillBrushColor2() As Color
        Get
            Return Value_FillBrushColor(1)
        End Get
        Set(ByVal Value As Color)

            Value_FillBrushColor(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillBrushColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le style de remplissage de la bordure" & vbCrLf & "[Fill1Type=HatchBrush]")> _
        Public Property FillHatchStyle2() As Drawing2D.HatchStyle
        Get
            Return Value_FillHatchStyle(1)
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)

            Value_FillHatchStyle(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillHatchStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le degré d'orientation de la couleur du bouton" & vbCrLf & "[Fill1Type=Gradiant]")> _
        Public Property FillGradiantDegree2() As Int16
        Get
            Return Value_FillGradiantDegree(1)
        End Get
        Set(ByVal Value As Int16)
            If Value < -360 Then Value = -360
            If Value > 360 Then Value = 360
            Value_FillGradiantDegree(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillGradiantDegree = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
         System.ComponentModel.Description("Détermine l'image affichée sur le bouton")> _
    Public Property Image2() As Image
        Get
            Return Value_Image(1)
        End Get
        Set(ByVal Value As Image)

            Value_Image(1) = Value
            ' Slot 1's size follows its picture through ImageWidth2 and ImageHeight2, leaving the
            ' other modes' sizes alone.
            If Not IsNothing(Value_Image(1)) Then Me.ImageWidth2 = CType(Value_Image(1).Width, Int16)
            If Not IsNothing(Value_Image(1)) Then Me.ImageHeight2 = CType(Value_Image(1).Height, Int16)

            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.Image = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
        System.ComponentModel.Description("Détermine l'image affichée sur le bouton")> _
    Public Property ImageAlign2() As System.Drawing.ContentAlignment
        Get
            Return Value_ImageAlign(1)
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)

            Value_ImageAlign(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageAlign = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
         System.ComponentModel.Description("Détermine la largeur de l'image affichée sur le bouton")> _
    Public Property ImageWidth2() As Int16
        Get
            Return Value_ImageWidth(1)
        End Get
        Set(ByVal Value As Int16)

            Value_ImageWidth(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageWidth = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
System.ComponentModel.Description("Détermine la hauteur de l'image affichée sur le bouton")> _
    Public Property ImageHeight2() As Int16
        Get
            Return Value_ImageHeight(1)
        End Get
        Set(ByVal Value As Int16)

            Value_ImageHeight(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageHeight = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    'Toutes ces propriétés sont associées au mode Enfoncé
    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le type de pinceau du bouton")> _
        Public Property FillType3() As FillType
        Get
            Return Value_FillType(2)
        End Get
        Set(ByVal Value As FillType)

            ' Slot 2's brush kind, painted while the button is pressed or latched.
            Value_FillType(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillType = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine la couleur de la barre de Remplissage")> _
    Public Property FillColor3() As Color
        Get
            Return Value_FillColor(2)
        End Get
        Set(ByVal Value As Color)

            ' Changes the pressed interior only; with the ThreeD type the same slot also gets the
            ' sunken edge lines.
            Value_FillColor(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine la couleur du pinceau de remplissage de la barre de Remplissage")> _
        Public Property FillBrushColor3() As Color
        Get
            Return Value_FillBrushColor(2)
        End Get
        Set(ByVal Value As Color)

            Value_FillBrushColor(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillBrushColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le style de remplissage de la bordure" & vbCrLf & "[Fill1Type=HatchBrush]")> _
        Public Property FillHatchStyle3() As Drawing2D.HatchStyle
        Get
            Return Value_FillHatchStyle(2)
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)

            Value_FillHatchStyle(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillHatchStyle = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), System.ComponentModel.Description("Détermine le degré d'orientation de la couleur du bouton" & vbCrLf & "[Fill1Type=Gradiant]")> _
        Public Property FillGradiantDegree3() As Int16
        Get
            Return Value_FillGradiantDegree(2)
        End Get
        Set(ByVal Value As Int16)
            If Value < -360 Then Value = -360
            If Value > 360 Then Value = 360
            Value_FillGradiantDegree(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.FillGradiantDegree = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
         System.ComponentModel.Description("Détermine l'image affichée sur le bouton")> _
    Public Property Image3() As Image
        Get
            Return Value_Image(2)
        End Get
        Set(ByVal Value As Image)

            Value_Image(2) = Value
            ' Slot 2's size follows its picture. With the ThreeD type, SetButton also draws this
            ' picture one pixel right and down from its computed position.
            If Not IsNothing(Value_Image(2)) Then Me.ImageWidth3 = CType(Value_Image(2).Width, Int16)
            If Not IsNothing(Value_Image(2)) Then Me.ImageHeight3 = CType(Value_Image(2).Height, Int16)

            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.Image = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
        System.ComponentModel.Description("Détermine l'image affichée sur le bouton")> _
    Public Property ImageAlign3() As System.Drawing.ContentAlignment
        Get
            Return Value_ImageAlign(2)
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)

            ' Alignment for the pressed picture; the ThreeD one-pixel shift is added after this
            ' alignment is applied.
            Value_ImageAlign(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageAlign = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
         System.ComponentModel.Description("Détermine la largeur de l'image affichée sur le bouton")> _
    Public Property ImageWidth3() As Int16
        Get
            Return Value_ImageWidth(2)
        End Get
        Set(ByVal Value As Int16)

            Value_ImageWidth(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageWidth = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Remplissage"), _
       System.ComponentModel.Description("Détermine la hauteur de l'image affichée sur le bouton")> _
    Public Property ImageHeight3() As Int16
        Get
            Return Value_ImageHeight(2)
        End Get
        Set(ByVal Value As Int16)

            ' Height used to stretch and vertically place slot 2's picture; it has no range check.
            Value_ImageHeight(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ImageHeight = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

#End Region

#Region "Mise en forme du contrôle : Propriétés visuelles: Texte"

    ''' <summary>
    ''' Overrides Control.Text but stores the string only in Value_TextG and the per-mode slots;
    ''' MyBase.Text is never assigned. Since the Mode setter rewrites Text under SetSpecific,
    ''' reading Text after a Mode assignment gives the new mode's string.
    ''' </summary>
    <System.ComponentModel.Category("Texte"), _
            System.ComponentModel.Description("Texte à afficher dans le bouton quelque soit son mode. - Texte en cours.")> _
   Public Overrides Property Text() As String
        Get
            Return Value_TextG
        End Get
        Set(ByVal Value As String)

            Value_TextG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.Text1 = Value_TextG
                Me.Text2 = Value_TextG
                Me.Text3 = Value_TextG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Assigning True or False here applies to all three modes, replacing the per-mode True
    ''' defaults.
    ''' </summary>
    <System.ComponentModel.Category("Texte"), _
            System.ComponentModel.Description("Affiche ou non le texte quelque soit son mode. - Retourne si texte en cours affiché ou pas.")> _
    Public Property ViewText() As Boolean
        Get
            Return Value_ViewTextG
        End Get
        Set(ByVal Value As Boolean)

            Value_ViewTextG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.ViewText1 = Value_ViewTextG
                Me.ViewText2 = Value_ViewTextG
                Me.ViewText3 = Value_ViewTextG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Overrides ButtonBase.TextAlign. SetText reduces each alignment to one of three columns and
    ''' one of three rows and does its own placement.
    ''' </summary>
    <System.ComponentModel.Category("Texte"), _
            System.ComponentModel.Description("Détermine l'alignement du texte à afficher quelque soit son mode. - Alignement en cours.")> _
   Public Overrides Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return Value_TextAlignG
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)

            Value_TextAlignG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.TextAlign1 = Value_TextAlignG
                Me.TextAlign2 = Value_TextAlignG
                Me.TextAlign3 = Value_TextAlignG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Also what the read-only ForeColor returns. SetText paints with a SolidBrush of the slot's
    ''' color.
    ''' </summary>
    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine la couleur du texte à afficher quelque soit son mode. - Couleur en cours")> _
    Public Property TextColor() As Color
        Get
            Return Value_TextColorG
        End Get
        Set(ByVal Value As Color)

            Value_TextColorG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.TextColor1 = Value_TextColorG
                Me.TextColor2 = Value_TextColorG
                Me.TextColor3 = Value_TextColorG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    ''' <summary>
    ''' Fonts are stored by reference, so assigning one font here puts that same object in all three
    ''' slots. The shadowing Font property returns this general font.
    ''' </summary>
    <System.ComponentModel.Category("Texte"), _
                System.ComponentModel.Description("Détermine la couleur du texte à afficher quelque soit son mode. - Couleur en cours")> _
   Public Property TextFont() As System.Drawing.Font
        Get
            Return Value_TextFontG
        End Get
        Set(ByVal Value As System.Drawing.Font)

            Value_TextFontG = Value
            If Not SetSpecific Then
                SetGeneral = True
                Me.TextFont1 = Value_TextFontG
                Me.TextFont2 = Value_TextFontG
                Me.TextFont3 = Value_TextFontG
                SetGeneral = False
                SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))
            End If

        End Set
    End Property

    'Toutes ces propriétés sont associées au mode normal
    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Texte à afficher dans le contrôle")> _
        Public Property Text1() As String
        Get
            Return Value_Text(0)
        End Get
        Set(ByVal Value As String)

            ' Text shown in the Normal look. An empty string is still measured and drawn,
            ' producing nothing visible.
            Value_Text(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.Text = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine si le contrôle affiche le texte ou non")> _
        Public Property ViewText1() As Boolean
        Get
            Return Value_ViewText(0)
        End Get
        Set(ByVal Value As Boolean)

            ' False hides only the Normal look's text, because SetButton then skips SetText for
            ' slot 0 entirely.
            Value_ViewText(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ViewText = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Texte à afficher dans le contrôle")> _
        Public Property TextAlign1() As System.Drawing.ContentAlignment
        Get
            Return Value_TextAlign(0)
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)

            Value_TextAlign(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextAlign = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine la couleur du texte")> _
        Public Property TextColor1() As Color
        Get
            Return Value_TextColor(0)
        End Get
        Set(ByVal Value As Color)

            Value_TextColor(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine la fonte du texte")> _
        Public Property TextFont1() As System.Drawing.Font
        Get
            Return Value_TextFont(0)
        End Get
        Set(ByVal Value As System.Drawing.Font)

            ' Slot 0's font sizes the text box in SetText through MeasureString, so a larger font
            ' also moves centered, right-aligned and bottom-aligned text.
            Value_TextFont(0) = Value
            If Value_Mode = BMode.Normal Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextFont = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 0)
            End If

        End Set
    End Property


    'Toutes ces propriétés sont associées au mode surbrillé
    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Texte à afficher dans le contrôle")> _
        Public Property Text2() As String
        Get
            Return Value_Text(1)
        End Get
        Set(ByVal Value As String)

            ' Text shown only in the MouseMove look.
            Value_Text(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.Text = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine si le contrôle affiche le texte ou non")> _
        Public Property ViewText2() As Boolean
        Get
            Return Value_ViewText(1)
        End Get
        Set(ByVal Value As Boolean)

            Value_ViewText(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ViewText = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Texte à afficher dans le contrôle")> _
        Public Property TextAlign2() As System.Drawing.ContentAlignment
        Get
            Return Value_TextAlign(1)
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)

            ' Alignment of the MouseMove text, placed by the same column and row rules as the
            ' other modes.
            Value_TextAlign(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextAlign = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine la couleur du texte")> _
        Public Property TextColor2() As Color
        Get
            Return Value_TextColor(1)
        End Get
        Set(ByVal Value As Color)

            Value_TextColor(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine la fonte du texte")> _
        Public Property TextFont2() As System.Drawing.Font
        Get
            Return Value_TextFont(1)
        End Get
        Set(ByVal Value As System.Drawing.Font)

            Value_TextFont(1) = Value
            If Value_Mode = BMode.MouseMove Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextFont = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 1)
            End If

        End Set
    End Property

    'Toutes ces propriétés sont associées au mode Enfoncé
    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Texte à afficher dans le contrôle")> _
        Public Property Text3() As String
        Get
            Return Value_Text(2)
        End Get
        Set(ByVal Value As String)

            ' Text shown while pressed. With ThreeD it is drawn one pixel right and down from its
            ' computed position.
            Value_Text(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.Text = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine si le contrôle affiche le texte ou non")> _
        Public Property ViewText3() As Boolean
        Get
            Return Value_ViewText(2)
        End Get
        Set(ByVal Value As Boolean)

            ' False hides the text only in the pressed look; the other looks keep their own
            ' visibility.
            Value_ViewText(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.ViewText = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Texte à afficher dans le contrôle")> _
        Public Property TextAlign3() As System.Drawing.ContentAlignment
        Get
            Return Value_TextAlign(2)
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)

            Value_TextAlign(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextAlign = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property

    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine la couleur du texte")> _
        Public Property TextColor3() As Color
        Get
            Return Value_TextColor(2)
        End Get
        Set(ByVal Value As Color)

            Value_TextColor(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextColor = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property


    <System.ComponentModel.Category("Texte"), System.ComponentModel.Description("Détermine la fonte du texte")> _
        Public Property TextFont3() As System.Drawing.Font
        Get
            Return Value_TextFont(2)
        End Get
        Set(ByVal Value As System.Drawing.Font)

            ' Font for the pressed text; a font of a different size changes where centered and
            ' far-side text lands in that look only.
            Value_TextFont(2) = Value
            If Value_Mode = BMode.Clicked Then
                If Not SetGeneral Then
                    SetSpecific = True
                    Me.TextFont = Value
                    SetSpecific = False
                End If
                SetButton(Me.CreateGraphics(), 2)
            End If

        End Set
    End Property


#End Region

#Region "Mise en forme du contrôle : Propriétés visuelles : Apparence"
    ''' <summary>
    ''' Assigning Mode selects the drawn slot just as the mouse handlers do. It also re-syncs the
    ''' general text, font, color, alignment, visibility and image from that slot. The general
    ''' border and fill properties are not refreshed and keep the values last written to them.
    ''' </summary>
    <System.ComponentModel.Category("Apparence"), System.ComponentModel.Description("Mode du bouton (normal, surbrillé, enfoncé)")> _
        Public Property Mode() As BMode
        Get
            Return Value_Mode
        End Get
        Set(ByVal Value As BMode)
            ' Value_Mode is stored before any indexing, so a value outside the three modes is kept
            ' even though the slot lookups below then throw IndexOutOfRangeException.
            Value_Mode = Value
            ' For a SeeSaw button, assigning Normal or Clicked also moves the latch, so the next
            ' press toggles from the new state. Assigning MouseMove leaves State as it was.
            If (Value_SeeSaw And Value_Mode = BMode.Normal) Then
                State = BMode.Normal
            End If
            If (Value_SeeSaw And Value_Mode = BMode.Clicked) Then
                State = BMode.Clicked
            End If
            ' SetSpecific stays up for all six assignments, so each only refreshes its G field.
            ' Without it, Text and the others would copy this mode's values over the other two
            ' slots.
            SetSpecific = True
            Text = Value_Text(Value_Mode - 1)
            TextFont = Value_TextFont(Value_Mode - 1)
            TextColor = Value_TextColor(Value_Mode - 1)
            TextAlign = Value_TextAlign(Value_Mode - 1)
            ViewText = Value_ViewText(Value_Mode - 1)
            ' The Image setter also assigns ImageWidth and ImageHeight from the picture.
            ' SetSpecific keeps those writes to the G fields as well, so the per-mode sizes stay
            ' as stored.
            Image = Value_Image(Value_Mode - 1)
            SetSpecific = False
            ' Value - 1 equals Value_Mode - 1 here, the slot just made current.
            SetButton(Me.CreateGraphics(), CType(Value - 1, Int16))

        End Set
    End Property


    ''' <summary>
    ''' Switching between Flat and ThreeD repaints at once; the edge lines, the border inset and the
    ''' pressed offset all depend on it.
    ''' </summary>
    <System.ComponentModel.Category("Apparence"), System.ComponentModel.Description("Types de boutons")> _
        Public Property Type() As BType
        Get
            Return Value_Type
        End Get
        Set(ByVal Value As BType)

            Value_Type = Value
            SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))

        End Set
    End Property


    ''' <summary>
    ''' Turning it on does not reset State, so a toggle starts from whatever State last held, which
    ''' is Normal for a new control.
    ''' </summary>
    <System.ComponentModel.Category("Apparence"), System.ComponentModel.Description("Détermine si le bouton est une bascule ou non")> _
        Public Property SeeSaw() As Boolean
        Get
            Return Value_SeeSaw
        End Get
        Set(ByVal Value As Boolean)

            Value_SeeSaw = Value
            SetButton(Me.CreateGraphics(), CType(Value_Mode - 1, Int16))

        End Set
    End Property

#End Region

#End Region

#Region "Mise en forme du contrôle : Fonction interne de Windows : Override"
    'Surcharge de Forecolor
    <System.ComponentModel.Browsable(False)> _
        Public Shadows ReadOnly Property ForeColor() As System.Drawing.Color
        Get
            ' Read-only and hidden from the property grid; through a MileVel reference it returns
            ' the general text color. Shadows hides rather than overrides, so code holding a
            ' Control reference still reaches the base ForeColor.
            Return TextColor
        End Get
    End Property

    'Surcharge de Font
    <System.ComponentModel.Browsable(False)> _
        Public Shadows ReadOnly Property Font() As System.Drawing.Font
        Get
            ' Same as ForeColor: through a MileVel reference it returns the general text font,
            ' while a Control reference still reaches the base Font.
            Return TextFont
        End Get
    End Property

#End Region

#Region "Mise en forme du contrôle : Fonction interne de Windows : Subroutines"
    ''' <summary>
    ''' MyBase.OnPaint is not called, so the base button face is never drawn and this class paints
    ''' the whole surface itself.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' NeedClean True makes a dashed or compound border's band get painted over with BackColor
        ' first, so its gaps show background rather than leftovers. e.Graphics belongs to the
        ' paint event, hence the three-argument overload, which does not dispose it.
        SetButton(e.Graphics, CType(Value_Mode - 1, Int16), True)

    End Sub

    ''' <summary>
    ''' Repaints at the new size before MyBase.OnResize raises Resize.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        ' The three-argument SetButton leaves disposal to the caller, so the Using block releases
        ' this Graphics.
        Using g As Graphics = Me.CreateGraphics()
            SetButton(g, CType(Value_Mode - 1, Int16), True)
        End Using
        MyBase.OnResize(e)

    End Sub

    ''' <summary>
    ''' Only the first move after entering, pressing or releasing does anything; later moves fall
    ''' straight through to the base handler.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        If ButtonOnMove = False Then         'Si le bouton n'était pas sous la souris on dessine le mode move
            ' With a mouse button held, the pressed look stays and only ButtonOnMove is set below.
            If ButtonClicked = False Then
                ' A toggle shows its latched look rather than MouseMove, so a SeeSaw button gets
                ' no separate mouse-over look from the mouse.
                If Value_SeeSaw Then
                    Value_Mode = State
                Else
                    ' Value_Mode is written directly, not through Mode, so the general Text and
                    ' related getters keep their previous values. Drawing reads the slots and is
                    ' unaffected.
                    Value_Mode = BMode.MouseMove
                End If
                Using g As Graphics = Me.CreateGraphics()
                    SetButton(g, CType(Value_Mode - 1, Int16), True)
                End Using
            End If
            ' Set even while a button is held, so moves during a press do not repaint.
            ButtonOnMove = True
        End If
        MyBase.OnMouseMove(mevent)

    End Sub

    ''' <summary>
    ''' Clearing both flags resets the press and hover tracking, so a pointer that comes back starts
    ''' fresh in OnMouseMove.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        ButtonClicked = False
        ButtonOnMove = False
        ' A toggle falls back to its latched look, and a plain button goes back to Normal.
        If Value_SeeSaw Then
            Value_Mode = State
        Else
            Value_Mode = BMode.Normal
        End If
        Using g As Graphics = Me.CreateGraphics()
            SetButton(g, CType(Value_Mode - 1, Int16), True)
        End Using
        ' The base handler runs after the repaint, so MouseLeave handlers already see the new
        ' Mode.
        MyBase.OnMouseLeave(e)

    End Sub

    ''' <summary>
    ''' Reacts to any mouse button, not only the left one, since mevent.Button is not checked.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        ButtonClicked = True
        ButtonOnMove = False
        ' Example for a toggle: State Normal becomes Clicked and the button shows pressed. The
        ' next press turns it back to Normal and shows Normal at once, not on release.
        If Value_SeeSaw Then
            If State = BMode.Normal Then
                State = BMode.Clicked
            Else
                State = BMode.Normal
            End If
            Value_Mode = State
        Else
            ' A plain button shows the Clicked slot until OnMouseUp or OnMouseLeave changes the
            ' mode.
            Value_Mode = BMode.Clicked
        End If
        Using g As Graphics = Me.CreateGraphics()
            SetButton(g, CType(Value_Mode - 1, Int16), True)
        End Using
        ' Runs after the repaint, so MouseDown handlers already see the updated Mode and State.
        MyBase.OnMouseDown(mevent)

    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        ' Clearing ButtonOnMove lets the next move run OnMouseMove again, which for a plain button
        ' selects MouseMove once more.
        ButtonClicked = False
        ButtonOnMove = False
        ' A toggle keeps its latched look after release. A plain button returns to the MouseMove
        ' look, not Normal, and OnMouseLeave later restores Normal.
        If Value_SeeSaw Then
            Value_Mode = State
        Else
            Value_Mode = BMode.MouseMove
        End If

        Using g As Graphics = Me.CreateGraphics()
            SetButton(g, CType(Value_Mode - 1, Int16), True)
        End Using
        ' The base handler raises MouseUp, and Click only when the left button is released over
        ' the control.
        MyBase.OnMouseUp(mevent) 'Est censé dire que CLICK=TRUE


    End Sub
#End Region

#Region "Mise en forme du contrôle : Fonction"

    ''' <summary>
    ''' A Using block on a parameter disposes the caller's object when it ends, so no caller may
    ''' draw with g after this returns.
    ''' </summary>
    Private Sub SetButton(ByVal g As Graphics, ByVal n As Int16)
        ' Used by the property setters: draws without first clearing the border band. Each setter
        ' hands in a new Graphics from CreateGraphics, released here once drawn.
        Using g
            SetButton(g, n, False)
        End Using
    End Sub

    ''' <summary>
    ''' Paints one mode's look in layers, each over the last: fill, image, optional border-band
    ''' erase, border, text, then 3D edge lines. The text therefore lies over the border and the
    ''' edge lines over everything. It reads only slot n of each array and never disposes g.
    ''' </summary>
    Private Sub SetButton(ByVal g As Graphics, ByVal n As Int16, ByVal NeedClean As Boolean)

        Dim BrdSize As Int16                                                 'Mise en forme: taille de la bordure

        ' A hidden border counts as zero width, so the fill and the image and text offsets use the
        ' whole control.
        If Value_ViewBorder(n) = False Then                                 'Si pas de bordures sa taille est alors réduite a zéro
            BrdSize = 0
        Else
            BrdSize = Value_BorderSize(n)
        End If

        ' Keeps the control at least twice the border wide and high; a border of 25, for example,
        ' forces a 30-pixel-wide control to 50. Changing Width or Height raises OnResize, which
        ' repaints once at the new size before this call continues.
        If Me.Width < 2 * BrdSize Then Me.Width = 2 * BrdSize                'Si la largeur du contrôle est inférieure à deux fois la largeur du bord
        If Me.Height < 2 * BrdSize Then Me.Height = 2 * BrdSize             'Mêm chose pour la hauteur

        Dim H, W As Int16                                                   'Largeur et Hauteur du rectangle de remplissage
        ' The fill area is the control minus one border on each side: for a 100 by 40 control with
        ' a 3-pixel border, W is 94 and H is 34. The Int16 conversions throw OverflowException on
        ' a control dimension above 32767.
        H = CType(Me.Height - (2 * BrdSize), Int16)                                           'La hauteur du rectangle est la hauteur du contrôle moins ses deux bords
        W = CType(Me.Width - (2 * BrdSize), Int16)                                            'la largeur du rectangle est la largeur du contrôle moins ses deux bords

        Dim R As Rectangle
        ' Continuing the example, R is (3, 3, 94, 34), starting just inside the border.
        R = New Rectangle(BrdSize, BrdSize, W, H)                           'Le rectangle de remplissage démarre du bord interieure du controle

        Dim ImageX, ImageY As Int16
        Dim FillBrush As Brush = Nothing                                    'Mise en forme: Couleur de remplissage du Controle
        ' Each FillType value needs a case here; an unmatched value leaves FillBrush as Nothing
        ' and FillRectangle throws.
        Select Case Value_FillType(n)
            Case FillType.Simple
                FillBrush = New SolidBrush(Value_FillColor(n))                  'Couleur de remplissage en mode NORMAL
            Case FillType.HatchBrush
                ' HatchBrush takes its foreground first, giving hatch lines in FillBrushColor over
                ' a FillColor background.
                FillBrush = New System.Drawing.Drawing2D.HatchBrush(Value_FillHatchStyle(n), Value_FillBrushColor(n), Value_FillColor(n))
            Case FillType.Gradiant                                          'Si le remplissage est un gradiant

                Dim Rect As Rectangle                                       'Mise en forme: Couleur de la bordure du Controle
                ' The gradient rectangle starts one pixel outside the fill area and is one pixel
                ' larger: for 100 by 40 with a 3-pixel border it is (2, 2, 95, 35) against R's (3,
                ' 3, 94, 34). The size clamp keeps W and H at least 0, so this rectangle is always
                ' at least 1 by 1.
                Rect = New Rectangle(BrdSize - 1, BrdSize - 1, Me.Width - (2 * BrdSize) + 1, Me.Height - (2 * BrdSize) + 1)
                ' The blend runs from the fill color to the brush color at the fill angle, which
                ' the setters keep within -360 to 360.
                FillBrush = New Drawing2D.LinearGradientBrush(Rect, Value_FillColor(n), Value_FillBrushColor(n), Value_FillGradiantDegree(n))

        End Select

        ' Drawn first, so the image, border and text all land on top of it.
        g.FillRectangle(FillBrush, R)                                       'Remplissage de la zone interieurs du controle
        ' FillBrush is disposed right after use; a new one is built on every repaint.
        FillBrush.Dispose()

        'Insertion de l'image
        If Not IsNothing(Value_Image(n)) Then
            'Calcule de la position de départ en X
            Select Case Value_ImageAlign(n)
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                    ' Left-aligned pictures start one pixel inside the border, for example at x =
                    ' 4 with a 3-pixel border.
                    ImageX = CType(BrdSize + 1, Int16)
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    ' Centered: "/" divides as Double and CType rounds a tie to the nearest even
                    ' number, so a 100-pixel control with a 33-pixel picture gives 67 / 2 = 33.5,
                    ' which becomes 34. The border is left out here, since both sides lose the
                    ' same amount.
                    ImageX = CType((Me.Width - Value_ImageWidth(n)) / 2, Int16)
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    ' Right-aligned pictures end two pixels inside the border: 100 - 3 - 33 - 2
                    ' gives x = 62, so the picture covers columns 62 to 94.
                    ImageX = CType((Me.Width - BrdSize) - Value_ImageWidth(n) - 2, Int16)
            End Select
            'Calcul de la position de depart en Y
            Select Case Value_ImageAlign(n)
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    ' Top-aligned pictures start one pixel below the border.
                    ImageY = CType(BrdSize + 1, Int16)
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    ' Middle uses the same rounding as the centered column; a 40-pixel control
                    ' with a 16-pixel picture gives y = 12.
                    ImageY = CType((Me.Height - Value_ImageHeight(n)) / 2, Int16)
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    ' Bottom: 40 - 3 - 16 - 2 gives y = 19, leaving two pixels above the lower
                    ' border.
                    ImageY = CType((Me.Height - BrdSize) - Value_ImageHeight(n) - 2, Int16)
            End Select
            'Calcul de la position de départ en X et Y  si > à 0
            If ImageX < 0 Then ImageX = 0
            ' Only the near edge is clamped, so a picture larger than the control starts at 0 and
            ' is cut off at the right or bottom by the control's clip region.
            If ImageY < 0 Then ImageY = 0
            'Calcul de la position de départ si le Type de bouton est 3D et que nous sommes en Mode 3
            If ((Value_Type = BType.ThreeD) And (n = 2)) Then 'Si le bouton est un 3D
                ' A pressed ThreeD button moves the picture one pixel right and down, matching the
                ' same shift SetText gives the text.
                ImageX = CType(ImageX + 1, Int16)
                ImageY = CType(ImageY + 1, Int16)
            End If

            ' The picture is stretched to this mode's stored ImageWidth and ImageHeight, which
            ' match its own size unless they were set separately.
            g.DrawImage(Value_Image(n), New Rectangle(ImageX, ImageY, Value_ImageWidth(n), Value_ImageHeight(n)))

        End If

        If Value_ViewBorder(n) Then
            ' Only dashed or compound borders leave gaps through which earlier drawing could show,
            ' so a solid single-line border skips the erase.
            If Value_BorderDashStyle(n) <> System.Drawing.Drawing2D.DashStyle.Solid Or Value_BorderCompoundArray(n) <> BrdCompoundArray.Simple Then
                If NeedClean Then
                    Dim BackgroundBorder As Pen = New Pen(Me.BackColor, BrdSize)
                    ' The erase pen is BrdSize wide on the same inset rectangle SetBorder uses for
                    ' a Flat border, so it covers the band the border stroke will occupy.
                    g.DrawRectangle(BackgroundBorder, New Rectangle(Value_BorderSize(n) \ 2, Value_BorderSize(n) \ 2, Me.Width - Value_BorderSize(n), Me.Height - Value_BorderSize(n)))
                    BackgroundBorder.Dispose()
                End If
            End If
        End If

        If Value_ViewBorder(n) Then
            ' SetBorder runs only for a visible border, so inside it Value_BorderSize(n) always
            ' equals the BrdSize used here.
            SetBorder(g, n)                                                 'Dessine la bordure appropriée au mode => surbrillé ou NORMAL
        End If
        'Dessine le texte
        If Value_ViewText(n) Then
            ' Text is drawn after the border, so text placed near the edge can cover part of a
            ' wide border.
            SetText(g, n)                                                   'Ecrit le texte appropriée au mode => surbrillé ou NORMAL
        End If

        If Value_Type = BType.ThreeD Then
            ' Slots 0 and 1 get the raised edge, and slot 2 the sunken one.
            If n = 0 Or n = 1 Then                                 'Si le bouton n'est pas enfoncé
                Dim PenWhite As Pen = New Pen(Color.White, 1)
                ' White runs along the top row and left column.
                g.DrawLine(PenWhite, 0, 0, Me.Width - 1, 0)
                g.DrawLine(PenWhite, 0, 0, 0, Me.Height - 1)
                PenWhite.Dispose()

                Dim PenGray As Pen = New Pen(Color.Gray, 1)
                ' Gray runs along the bottom row and the two rightmost columns; those columns
                ' cover the last two pixels of the white top line.
                g.DrawLine(PenGray, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)                  'Ligne du bas
                g.DrawLine(PenGray, Me.Width - 2, 0, Me.Width - 2, Me.Height - 1)
                g.DrawLine(PenGray, Me.Width - 1, 0, Me.Width - 1, Me.Height - 1)
                PenGray.Dispose()

            Else                                                    'Le bouton est enfoncé

                ' Pressed: a black frame around the whole control, then white lines one pixel
                ' inside along the bottom and right.
                Dim SunkenPen As Pen = New Pen(Color.Black, 1)
                g.DrawRectangle(SunkenPen, 0, 0, Me.Width - 1, Me.Height - 1)
                ' The same pen is recolored rather than a second one created.
                SunkenPen.Color = Color.White
                g.DrawLine(SunkenPen, 1, Me.Height - 2, Me.Width - 2, Me.Height - 2)  'Ligne du bas
                g.DrawLine(SunkenPen, Me.Width - 2, 1, Me.Width - 2, Me.Height - 2)
                SunkenPen.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws one mode's border with a pen built from slot n. It chooses the rectangle by
    ''' Value_Type, builds a solid, hatched or gradient pen, applies the dash settings and strokes
    ''' once with the chosen compound bands.
    ''' </summary>
    Private Sub SetBorder(ByVal g As Graphics, ByVal n As Int16)   'Dessine la bordure en fonction de l'etat traité
        Dim R As Rectangle                                                  'Mise en forme: Couleur de la bordure du Controle
        If Value_Type = BType.Flat Then
            ' A pen stroke is centred on the rectangle, so the rectangle is inset by half the pen
            ' width to keep the whole stroke inside the control. Halving rounds down: size 5 gives
            ' an inset of 2 and a rectangle Width - 5 by Height - 5.
            R = New Rectangle(Value_BorderSize(n) \ 2, Value_BorderSize(n) \ 2, Me.Width - Value_BorderSize(n), Me.Height - Value_BorderSize(n))
        Else
            ' ThreeD leaves one more pixel on each side for the edge lines: for 100 by 40 with a
            ' 4-pixel border, Flat gives (2, 2, 96, 36) and ThreeD gives (3, 3, 93, 33).
            R = New Rectangle(Value_BorderSize(n) \ 2 + 1, Value_BorderSize(n) \ 2 + 1, Me.Width - Value_BorderSize(n) - 3, Me.Height - Value_BorderSize(n) - 3)
        End If

        Dim BorderPen As Pen = Nothing
        ' Each BrdType value needs a case here; otherwise BorderPen stays Nothing and the lines
        ' below throw.
        Select Case Value_BorderType(n)
            Case BrdType.Simple
                ' Simple is a plain pen in BorderColor, as wide as the border.
                BorderPen = New Pen(Value_BorderColor(n), Value_BorderSize(n))
            Case BrdType.HatchBrush
                Dim BorderBrush As System.Drawing.Drawing2D.HatchBrush                     'Couleur de remplissage en mode NORMAL
                ' Hatch lines in BorderBrushColor over a BorderColor background.
                BorderBrush = New System.Drawing.Drawing2D.HatchBrush(Value_BorderHatchStyle(n), Value_BorderBrushColor(n), Value_BorderColor(n))
                BorderPen = New Pen(BorderBrush, Value_BorderSize(n))
                ' The pen keeps its own copy of the brush.
                BorderBrush.Dispose()
            Case BrdType.Gradiant
                Dim rect As Rectangle = R
                ' The brush rectangle grows by half the pen width plus one on each side, so the
                ' gradient spans the stroke's full thickness. The ThreeD example (3, 3, 93, 33)
                ' grows by 3 to (0, 0, 99, 39).
                rect.Inflate(Value_BorderSize(n) \ 2 + 1, Value_BorderSize(n) \ 2 + 1)
                Dim BorderBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, Value_BorderColor(n), Value_BorderBrushColor(n), Value_BorderGradiantDegree(n))
                BorderPen = New Pen(BorderBrush, Value_BorderSize(n))
                BorderBrush.Dispose()
        End Select


        ' Dash settings apply to every border type; with Solid, the cap and offset have no visible
        ' effect.
        BorderPen.DashStyle = Value_BorderDashStyle(n)
        BorderPen.DashCap = Value_BorderDashCap(n)
        ' The stored offset is the integer the setter clamped to -100 to 100.
        BorderPen.DashOffset = Value_BorderDashOffset(n)

        Select Case Value_BorderCompoundArray(n)
            Case BrdCompoundArray.Simple
                ' Simple draws one line across the whole pen width.
                g.DrawRectangle(BorderPen, R)
            Case BrdCompoundArray.TwoSimple
                ' CompoundArray pairs are start and end fractions of the pen width. Here there are
                ' two lines, 0 to 20% and 50% to 100%, so a 10-pixel border draws a 2-pixel and a
                ' 5-pixel line with a 3-pixel gap.
                Dim Bands() As Single = New Single() {0.0F, 0.2F, 0.5F, 1.0F}
                BorderPen.CompoundArray = Bands
                g.DrawRectangle(BorderPen, R)
            Case BrdCompoundArray.TwoDoubly
                ' Four lines at 0-10%, 20-40%, 50-80% and 90-100%; a 10-pixel border gives lines
                ' of 1, 2, 3 and 1 pixels separated by 1-pixel gaps.
                Dim Bands() As Single = New Single() {0.0F, 0.1F, 0.2F, 0.4F, 0.5F, 0.8F, 0.9F, 1.0F}
                ' Center alignment strokes the bands straddling R's edges, the placement R's
                ' half-width inset was computed for.
                BorderPen.Alignment = Drawing2D.PenAlignment.Center
                BorderPen.CompoundArray = Bands
                g.DrawRectangle(BorderPen, R)
            Case BrdCompoundArray.FourSimple
                ' Four lines of 1, 2, 3 and 4 thirteenths separated by one-thirteenth gaps, so a
                ' 13-pixel border draws lines of 1, 2, 3 and 4 pixels.
                Dim Bands() As Single = New Single() {0.0F, 1 / 13, 2 / 13, 4 / 13, 5 / 13, 8 / 13, 9 / 13, 1.0F}
                BorderPen.Alignment = Drawing2D.PenAlignment.Center
                BorderPen.CompoundArray = Bands
                g.DrawRectangle(BorderPen, R)
        End Select
        ' A compound value outside the four cases draws nothing, and the pen is still disposed.
        BorderPen.Dispose()
    End Sub

    ''' <summary>
    ''' Writes one mode's text. It measures the text with that slot's font, picks a position from
    ''' the alignment the same way SetButton places the image, shifts it for a pressed ThreeD button
    ''' and draws it in the slot's color.
    ''' </summary>
    Private Sub SetText(ByVal g As Graphics, ByVal n As Int16)

        Dim PosYText As Single
        Dim PosXText As Single
        Dim BrdSize As Int16
        ' Same zero-width rule as SetButton, so with a hidden border, left-aligned and top-aligned
        ' text starts one pixel from the edge.
        If Value_ViewBorder(n) = False Then
            BrdSize = 0
        Else
            BrdSize = Value_BorderSize(n)
        End If


        Dim StringText As String
        StringText = Value_Text(n)

        Dim TextSize As SizeF                                   'Stock la taille du texte

        ' The measured size sets both the layout rectangle and the centered, right-aligned and
        ' bottom-aligned positions.
        TextSize = g.MeasureString(StringText, Value_TextFont(n))    'Donne les dimensions en pixel du texte

        Dim sf As System.Drawing.StringFormat = New System.Drawing.StringFormat
        ' Center alignment inside a rectangle exactly as wide as the measured text leaves the
        ' horizontal position to PosXText.
        sf.Alignment = StringAlignment.Center
        Select Case Value_TextAlign(n)
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                ' Example for a 100 by 40 control with a 2-pixel border and 40 by 18 text: left
                ' alignment gives x = 3.
                PosXText = BrdSize + 1
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                ' Centered gives (100 - 40) / 2 = 30. Single arithmetic keeps any fraction, with
                ' no rounding as there is for the image.
                PosXText = (Me.Width - TextSize.Width) / 2
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                ' Right gives 100 - 2 - 40 - 2 = 56.
                PosXText = (Me.Width - BrdSize) - TextSize.Width - 2
        End Select

        Select Case Value_TextAlign(n)
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                ' Top gives y = 3.
                PosYText = BrdSize + 1
            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                ' Middle gives (40 - 18) / 2 = 11.
                PosYText = (Me.Height - TextSize.Height) / 2
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                ' Bottom gives 40 - 2 - 18 - 2 = 18.
                PosYText = (Me.Height - BrdSize) - TextSize.Height - 2
        End Select

        ' Unlike the image position, the text position is not clamped to 0, so text wider than the
        ' control starts left of its edge when centered or right-aligned. A pressed ThreeD button
        ' still adds the one-pixel shift here.
        If (Value_Type = BType.ThreeD) And (n = 2) Then 'Si le bouton est un 3D
            PosXText = PosXText + 1
            PosYText = PosYText + 1
        End If

        Dim rectf As RectangleF = New RectangleF(PosXText, PosYText, TextSize.Width, TextSize.Height) 'Rentre dans un rectangle le texte a afficher 

        Dim TextBrush As New SolidBrush(Value_TextColor(n))
        g.DrawString(StringText, _
        Value_TextFont(n), _
        TextBrush, _
        rectf, _
        sf)
        ' The brush and the StringFormat are created on every call and disposed here.
        TextBrush.Dispose()
        sf.Dispose()


    End Sub

#End Region


End Class
