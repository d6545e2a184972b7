''' <summary>
''' Puts four corner images around SizeControl inside its parent. Only the bottom-right corner
''' resizes the control.
''' </summary>
Public Class CLS_RESIZE : Implements IDisposable

    'Inicilizamos el Constructor
    Public Sub New(ByVal MyControl As Control)
        Me.SizeControl = MyControl
        ' The parent is read once, here. DrawVertices adds the corners to this control even if
        ' SizeControl is later moved, while Sizeit reads the current Parent. A control with no
        ' parent makes DrawVertices fail with a message box.
        m_ContedorControl = SizeControl.Parent
    End Sub

    'Definimos las Propiedades PUBLICAS

    'Propiedad para determinarl el objeto que se quiere Modificar
    Dim m_SizeControl As Control
    Public Property SizeControl() As Control
        Get
            Return m_SizeControl
        End Get
        Set(Value As Control)
            m_SizeControl = Value
        End Set
    End Property

    'Definimos las Propiedades Privadas

    'Propiedad que usaremos para poder Obtener el Objeto que Contiene el que quiero Redimensionar
    Private m_ContedorControl As Control

    'Permite Identificar que se esta usando una funcion Mover para Mover el Mouse
    Private m_Moving As Boolean

    'Identifica Si el Mouse esta Presionado
    Private m_MouseDown As Boolean

    'Declaramos Los objetos Picture Box Para las 4 Esquinas
    Private m_Picture_TopLeft As PictureBox
    Private m_Picture_TopRight As PictureBox
    Private m_Picture_BottomRight As PictureBox
    Private m_Picture_BottomLeft As PictureBox

    'Definimos el objeto Imagen que contendra cada objeto Esquina
    Private m_Resize_ImageCorner As Image

    'Definimos una propieadad privada para poder verificar el estado de Dispose
    Private disposedValue As Boolean = False

    'Definimos Las Funciones Publicas

    'Dibuja 4 Esquinas de Redimension en el Objeto a Redimensionar
    Public Sub DrawVertices()
        ' Each call first removes corners from an earlier call, then creates four new boxes.
        Me.ClearVertices()
        Dim PosControl As Point
        Try
            'Obtenemos la Ubicacion del Objero a Redimesionar
            'Para dibujar las esquinas
            PosControl = SizeControl.Location

            'Creamos la imagen
            m_Resize_ImageCorner = Resources2.BitmapResource077

            'Definimos cada PictureBox
            'Cremos las esquinas superiores
            m_Picture_TopLeft = New PictureBox
            'Dibuja en la esquina Superior Izquierda
            m_Picture_TopLeft.Image = m_Resize_ImageCorner

            'Permitimos que el PictureBox se autodimensione a la imagen
            m_Picture_TopLeft.SizeMode = PictureBoxSizeMode.AutoSize

            'para redondear la esquina y dejar la imagen ligeramente oculta
            m_Picture_TopLeft.Location = New Point(PosControl.X - 5, PosControl.Y - 5)
            'Agrega el PictureBox que Contiene la imagen al control contenedor
            m_ContedorControl.Controls.Add(m_Picture_TopLeft)

            'Traer el Objeto al Frente
            m_Picture_TopLeft.BringToFront()

            'Dibujamos las esquinas Superiores
            m_Picture_TopRight = New PictureBox
            m_Picture_TopRight.Image = m_Resize_ImageCorner
            m_Picture_TopRight.SizeMode = PictureBoxSizeMode.AutoSize
            ' Example: a control at (100,50) sized 200x80 gets corners at (95,45), (300,45),
            ' (300,130) and (95,130).
            m_Picture_TopRight.Location = New Point(PosControl.X + SizeControl.Width, PosControl.Y - 5)
            m_ContedorControl.Controls.Add(m_Picture_TopRight)
            m_Picture_TopRight.BringToFront()

            'Dibujamos las esquinas Inferiores
            m_Picture_BottomRight = New PictureBox
            m_Picture_BottomRight.Image = m_Resize_ImageCorner
            m_Picture_BottomRight.SizeMode = PictureBoxSizeMode.AutoSize
            m_Picture_BottomRight.Location = New Point(PosControl.X + SizeControl.Width, PosControl.Y + SizeControl.Height)
            m_ContedorControl.Controls.Add(m_Picture_BottomRight)
            m_Picture_BottomRight.BringToFront()

            'Dibujamos la Esquina Inferior Izquierda
            m_Picture_BottomLeft = New PictureBox
            m_Picture_BottomLeft.Image = m_Resize_ImageCorner
            m_Picture_BottomLeft.SizeMode = PictureBoxSizeMode.AutoSize
            m_Picture_BottomLeft.Location = New Point(PosControl.X - 5, PosControl.Y + SizeControl.Height)
            m_ContedorControl.Controls.Add(m_Picture_BottomLeft)
            m_Picture_BottomLeft.BringToFront()

            'La esquina inferior derecha sera la que se use para redimensionar
            'por lo cual definimos los Eventos necesarios para ella
            AddHandler m_Picture_BottomRight.MouseEnter, AddressOf BottomRight_MouseEnter
            ' Handlers are attached only here, so Sizeit and DrawElements can run only after all
            ' four boxes exist.
            AddHandler m_Picture_BottomRight.MouseDown, AddressOf BottomRight_MouseDown
            AddHandler m_Picture_BottomRight.MouseUp, AddressOf BottomRight_MouseUp
            AddHandler m_Picture_BottomRight.MouseMove, AddressOf BottomRight_MouseMove

        Catch exc As Exception
            MessageBox.Show(exc.TargetSite.Name + ": " + exc.Message)
        End Try
    End Sub

    'Elimina las 4 Esquinas
    Public Sub ClearVertices()
        ' Each box is checked first, so this does nothing harmful before DrawVertices or when
        ' called twice. Disposing a control removes it from its parent's Controls. The shared
        ' corner image is not disposed.
        If m_Picture_TopLeft IsNot Nothing Then
            m_Picture_TopLeft.Dispose()
            m_Picture_TopLeft = Nothing
        End If
        If m_Picture_TopRight IsNot Nothing Then
            m_Picture_TopRight.Dispose()
            m_Picture_TopRight = Nothing
        End If
        If m_Picture_BottomRight IsNot Nothing Then
            m_Picture_BottomRight.Dispose()
            m_Picture_BottomRight = Nothing
        End If
        If m_Picture_BottomLeft IsNot Nothing Then
            m_Picture_BottomLeft.Dispose()
            m_Picture_BottomLeft = Nothing
        End If
    End Sub

    'Define la rutina de Dibujo Para las Esquinas
    Private Sub DrawElements()
        ' Assumes all four boxes exist. It is reached only from Sizeit, which runs only through
        ' the handlers added in DrawVertices.
        Dim PosControl As Point

        'Obtenemos la Ubicacion del Objero a Redimesionar
        'Para dibujar las esquinas
        PosControl = Me.SizeControl.Location

        'para redondear la esquina y dejar la imagen ligeramente oculta
        m_Picture_TopLeft.Location = New Point(PosControl.X - 5, PosControl.Y - 5)
        m_Picture_TopRight.Location = New Point(PosControl.X + Me.SizeControl.Width, PosControl.Y - 5)
        m_Picture_BottomRight.Location = New Point(PosControl.X + Me.SizeControl.Width, PosControl.Y + Me.SizeControl.Height)
        m_Picture_BottomLeft.Location = New Point(PosControl.X - 5, PosControl.Y + Me.SizeControl.Height)
    End Sub

    'Define la Forma de Redimensionar
    Private Sub BottomRight_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Cursor.Current = Cursors.SizeNWSE
    End Sub

    Private Sub BottomRight_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        System.Windows.Forms.Cursor.Current = Cursors.SizeNWSE
        ' Both flags are always set and cleared together, so the MouseMove test is true exactly
        ' between MouseDown and MouseUp on this corner.
        m_MouseDown = True
        m_Moving = True
    End Sub

    Private Sub BottomRight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        m_MouseDown = False
        m_Moving = False
    End Sub

    Private Sub BottomRight_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_MouseDown And m_Moving Then
            Me.Sizeit()
        End If
    End Sub

    Private Sub Sizeit()
        Dim PosControl As Point

        ' The cursor is converted to the parent's client coordinates, the same space as Location.
        ' Example: a control at (100,50) with the cursor at (320,140) gives Height 85 and Width 215,
        ' and the corners are then moved to the new size.
        PosControl = Me.SizeControl.Parent.PointToClient(Cursor.Position)

        'Previene los bordes superior izquierdo movediçzo hacia abajo a la derecha
        'el control de cambio de tamaño
        Me.SizeControl.Height = PosControl.Y - Me.SizeControl.Top - 5
        Me.SizeControl.Width = PosControl.X - Me.SizeControl.Left - 5

        ' Dibuja los Objetos
        Me.DrawElements()

    End Sub

    'Marca el objeto como liberado
    Protected Overridable Sub Dispose(disposing As Boolean)
        If disposing AndAlso Not Me.disposedValue Then
            Me.ClearVertices()
        End If
        'La ponemos en True para indicar que ya se libero
        Me.disposedValue = True
    End Sub

    'Definimos la Propiedad dispose publica para poder liberar la memoria
    'luego de terminar el proceso
    Public Sub Dispose() Implements IDisposable.Dispose
        'Llamamos la rutina Dispose
        Dispose(True)
        'Solicita al Recolector de Basura que no finalice el objeto
        GC.SuppressFinalize(Me)
    End Sub
End Class
