Namespace PTCalc.My.Resources

    ''' <summary>
    ''' My.Resources of the Visual Basic part: the form's images. The artwork is not in the code
    ''' base, so each image is a blank (transparent) placeholder of the size it is shown at. The images behind
    ''' white captions (button_large_next, button_large_back) and the Excel icon are filled with the forms' blue, so
    ''' that they show; a choice's on image is a filled square, its off image an empty one.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Every getter builds a new Bitmap on each call, so each caller holds its own instance;
        ''' sizes are in pixels, here 22 × 22.
        ''' </summary>
        Friend ReadOnly Property RedArrow() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(22, 22)
            End Get
        End Property

        Friend ReadOnly Property bddc_002_r10_c14() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(60, 24)
            End Get
        End Property

        Friend ReadOnly Property btnPdf5() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(52, 35)
            End Get
        End Property

        ''' <summary>
        ''' Back and next share one size, so the step buttons keep the same layout whichever image
        ''' is shown.
        ''' </summary>
        Friend ReadOnly Property button_large_back() As System.Drawing.Bitmap
            Get
                Return Filled(128, 35)
            End Get
        End Property

        Friend ReadOnly Property button_large_next() As System.Drawing.Bitmap
            Get
                Return Filled(128, 35)
            End Get
        End Property

        Friend ReadOnly Property button_more() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(20, 24)
            End Get
        End Property

        ''' <summary>
        ''' Filled paints every pixel, so the icon is a solid 32 × 32 square rather than a
        ''' transparent one.
        ''' </summary>
        Friend ReadOnly Property excel_export() As System.Drawing.Bitmap
            Get
                Return Filled(32, 32)
            End Get
        End Property

        Friend ReadOnly Property ilu_home_000() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(195, 195)
            End Get
        End Property

        ''' <summary>
        ''' The active and inactive images are both 26 × 26, so swapping them as a choice toggles
        ''' never shifts the layout.
        ''' </summary>
        Friend ReadOnly Property item_active() As System.Drawing.Bitmap
            Get
                Return Filled(26, 26)
            End Get
        End Property

        Friend ReadOnly Property item_inactive() As System.Drawing.Bitmap
            Get
                Return Outlined(26, 26)
            End Get
        End Property

        Friend ReadOnly Property page_mainbody_donji() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(1012, 568)
            End Get
        End Property

        ''' <summary>
        ''' The step-navigation images share a height of 40 pixels; arrows are 20 wide, corners 10
        ''' and backgrounds 300.
        ''' </summary>
        Friend ReadOnly Property stepnav_arrow_00() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(20, 40)
            End Get
        End Property

        Friend ReadOnly Property stepnav_arrow_01() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(20, 40)
            End Get
        End Property

        Friend ReadOnly Property stepnav_arrow_10() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(20, 40)
            End Get
        End Property

        Friend ReadOnly Property stepnav_bg0() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(300, 40)
            End Get
        End Property

        Friend ReadOnly Property stepnav_bg1() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(300, 40)
            End Get
        End Property

        Friend ReadOnly Property stepnav_leftcorner_0() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(10, 40)
            End Get
        End Property

        Friend ReadOnly Property stepnav_leftcorner_1() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(10, 40)
            End Get
        End Property

        Friend ReadOnly Property stepnav_lrightcorner_0_() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(10, 40)
            End Get
        End Property

        Friend ReadOnly Property stepnav_lrightcorner_1_() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(10, 40)
            End Get
        End Property

        ''' <summary>
        ''' Returns a new bitmap each time, fully covered in one color.
        ''' </summary>
        Private Function Filled(ByVal width As Integer, ByVal height As Integer) As System.Drawing.Bitmap
            Dim bmp As New System.Drawing.Bitmap(width, height)
            ' The Graphics is disposed before the bitmap is returned, so the drawing is finished
            ' and the image is free for the caller.
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                ' FromArgb with three components gives alpha 255, so the cleared bitmap is fully
                ' opaque.
                g.Clear(System.Drawing.Color.FromArgb(0, 102, 204))
            End Using
            Return bmp
        End Function

        ''' <summary>
        ''' Only a border is drawn, so the inside stays transparent.
        ''' </summary>
        Private Function Outlined(ByVal width As Integer, ByVal height As Integer) As System.Drawing.Bitmap
            Dim bmp As New System.Drawing.Bitmap(width, height)
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp), pen As New System.Drawing.Pen(System.Drawing.Color.FromArgb(0, 102, 204), 2)
                ' The rectangle starts at (1,1) and is width-2 by height-2. For 26 × 26 its lines
                ' run at 1 and 25, and the centred 2-pixel pen covers 0–2 and 24–26, exactly
                ' filling the edges.
                g.DrawRectangle(pen, 1, 1, width - 2, height - 2)
            End Using
            Return bmp
        End Function
    End Module

End Namespace
