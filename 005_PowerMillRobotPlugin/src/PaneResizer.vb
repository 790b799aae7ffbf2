Class PaneResizer

    Private m_font_size_x As Single
    Private m_font_size_y As Single
    Private m_needs_resizing As Boolean
    Private m_uc As UserControl

    Public Sub New(uc As UserControl)
        m_uc = uc

        ' Get the current DPI.
        Dim dpi_x As Single
        Dim dpi_y As Single
        Dim gr As Graphics
        ' Disposed in Finally so the graphics handle is released even if reading DPI fails.
        gr = uc.CreateGraphics
        Try
            dpi_x = gr.DpiX
            dpi_y = gr.DpiY
        Finally
            gr.Dispose()
        End Try

        ' Design-time DPI and font size.
        Const design_x_dpi As Single = 96
        Const design_y_dpi As Single = 96
        Const design_font_size_x As Single = 8
        Const design_font_size_y As Single = 16

        ' See if we need to resize.
        If Math.Abs(dpi_x - design_x_dpi) < 1 AndAlso _
           Math.Abs(dpi_y - design_y_dpi) < 1 Then
            ' The DPI is close to what we expect
            ' in the original design. Don't do anything.
            m_needs_resizing = False
        Else
            ' Refine the scale factors.
            Const scale_adjust As Single = 0.99
            ' At 120 DPI: x = 0.99 * 96 * 8 / 120 = 6.336 and y = 0.99 * 96 * 16 / 120 = 12.672.
            m_font_size_x = scale_adjust * design_x_dpi * _
                design_font_size_x / dpi_x
            m_font_size_y = scale_adjust * design_y_dpi * _
                design_font_size_y / dpi_y

            m_needs_resizing = True
        End If
    End Sub

    ''' <summary>
    ''' The size is applied unscaled. Autoscale dimensions are replaced only when the DPI differed
    ''' at construction.
    ''' </summary>
    Public Sub Resize(Width As Integer, Height As Integer)
        m_uc.Width = Width
        m_uc.Height = Height
        If m_needs_resizing Then


            m_uc.AutoScaleDimensions = New SizeF(m_font_size_x, m_font_size_y)
            m_uc.AutoScaleMode = AutoScaleMode.Font

        End If
    End Sub

End Class
