Imports System.ComponentModel

''' <summary>
''' XmlSerializer maps this class to a schema type in the namespace below. With no TypeName
''' given, the lowercase class name is the XML type name, so renaming the class changes the
''' contract. Because of DebuggerStepThrough, stepping into these accessors passes over them.
''' </summary>
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3062.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.registrocivil.gob.ec")>
Public Class ciudadano
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Every backing field starts as Nothing. It stays Nothing when the response omits the
    ''' element, because XmlSerializer puts no empty string in its place, so readers of any
    ''' property must handle Nothing.
    ''' </summary>
    Private actaField As String

    ''' <summary>
    ''' The class declares no constructor, so Visual Basic supplies the public parameterless one
    ''' that XmlSerializer needs to create an instance before it fills the instance through the
    ''' property setters.
    ''' </summary>
    Private actaDefuncionField As String

    ''' <summary>
    ''' Only the ActaMatrimonio getter reads this field and only its setter writes it. That property
    ''' is therefore the one place to add any conversion or check for this value.
    ''' </summary>
    Private actaMatrimonioField As String

    ''' <summary>
    ''' This year is kept as text. Arithmetic on it needs a parse, and that parse fails on
    ''' Nothing, on an empty string or on non-digits.
    ''' </summary>
    Private anioInscripcionField As String

    ''' <summary>
    ''' Serializable lets a binary formatter write private fields like this one by their names.
    ''' Renaming a field changes that format, even though the XML follows the public property names
    ''' and stays the same.
    ''' </summary>
    Private apellidosField As String

    ''' <summary>
    ''' Kept apart from numeroCasaField. Building a printable address is left to callers, and they
    ''' must handle either part being Nothing or an empty string.
    ''' </summary>
    Private calleField As String

    ''' <summary>
    ''' This is the first of the canton fields, one for each place suffix the class uses: Domicilio,
    ''' Fallecimiento, Inscripcion, InscripcionDefuncion, InscripcionGenero, Matrimonio and
    ''' Nacimiento. The pais, provincia and parroquia fields, and their codigo forms, repeat the
    ''' same seven suffixes.
    ''' </summary>
    Private cantonDomicilioField As String

    ''' <summary>
    ''' Backs CantonFallecimiento at Order 7. The code form is held in
    ''' codigoCantonFallecimientoField and is written ten places later, at Order 17.
    ''' </summary>
    Private cantonFallecimientoField As String

    Private cantonInscripcionField As String

    ''' <summary>
    ''' InscripcionDefuncion is a suffix of its own, not a mix of the Inscripcion and Defuncion
    ''' fields. No code copies values between cantonInscripcionField and this one.
    ''' </summary>
    Private cantonInscripcionDefuncionField As String

    ''' <summary>
    ''' The InscripcionGenero suffix has its own full set of place fields, from country down to
    ''' parish, plus a date field and a Lugar field. All of them are independent of the plain
    ''' Inscripcion set.
    ''' </summary>
    Private cantonInscripcionGeneroField As String

    ''' <summary>
    ''' The Matrimonio suffix also appears on the acta, pagina, tomo, clase and fecha fields. Each
    ''' is still a separate field with its own setter and its own notification.
    ''' </summary>
    Private cantonMatrimonioField As String

    Private cantonNacimientoField As String

    ''' <summary>
    ''' Clase, ClaseDefuncion and ClaseMatrimonio follow the same base, Defuncion and Matrimonio
    ''' pattern as Acta, Pagina and Tomo. Each of these fields is filled on its own.
    ''' </summary>
    Private claseField As String

    Private claseDefuncionField As String

    Private claseMatrimonioField As String

    ''' <summary>
    ''' Codes are strings, so a value such as "01" keeps its leading zero. Converting it to a number
    ''' gives 1, and once formatted back that no longer equals "01" in a text comparison.
    ''' </summary>
    Private codigoCantonDomicilioField As String

    Private codigoCantonFallecimientoField As String

    Private codigoCantonInscripcionField As String

    Private codigoCantonInscripcionDefuncionField As String

    Private codigoCantonInscripcionGeneroField As String

    Private codigoCantonMatrimonioField As String

    ''' <summary>
    ''' This is the last of the seven canton codes, at Order 22. CodigoCondicionCedulado follows at
    ''' Order 23.
    ''' </summary>
    Private codigoCantonNacimientoField As String

    ''' <summary>
    ''' Pairs with condicionCeduladoField. The code and the text come from separate elements, so
    ''' they can disagree, or one can be present without the other.
    ''' </summary>
    Private codigoCondicionCeduladoField As String

    Private codigoCondicionDonanteField As String

    ''' <summary>
    ''' This code and its text counterpart (domicilioField) are separate fields. Nothing in this
    ''' class derives one from the other or keeps the two consistent.
    ''' </summary>
    Private codigoDomicilioField As String

    ''' <summary>
    ''' A response without this element leaves the field Nothing. An empty element gives an empty
    ''' string instead, because XmlSerializer reads an empty string element as String.Empty.
    ''' </summary>
    Private codigoErrorField As String

    ''' <summary>
    ''' Code form of estadoCivilField. A screen bound to both refreshes each one only when that
    ''' property's own setter runs.
    ''' </summary>
    Private codigoEstadoCivilField As String

    Private codigoGeneroField As String

    ''' <summary>
    ''' Pairs with grupoEtnicoField in the same loose way as the other text and code pairs: they are
    ''' set separately and never compared.
    ''' </summary>
    Private codigoGrupoEtnicoField As String

    Private codigoInstruccionField As String

    ''' <summary>
    ''' There are six CodigoLugar fields, while canton, province, parish and country each have
    ''' seven. No Domicilio or InscripcionDefuncion form of Lugar exists.
    ''' </summary>
    Private codigoLugarDefuncionField As String

    ''' <summary>
    ''' Distinct from codigoLugarDefuncionField. Both can hold values at the same time, and the
    ''' class does not favour either one.
    ''' </summary>
    Private codigoLugarFallecimientoField As String

    Private codigoLugarInscripcionField As String

    Private codigoLugarInscripcionGeneroField As String

    Private codigoLugarMatrimonioField As String

    Private codigoLugarNacimientoField As String

    ''' <summary>
    ''' Starts a trio with codigoNacionalidadMadreField and codigoNacionalidadPadreField. The three
    ''' are independent, and none is derived from the others.
    ''' </summary>
    Private codigoNacionalidadField As String

    Private codigoNacionalidadMadreField As String

    Private codigoNacionalidadPadreField As String

    ''' <summary>
    ''' The country, province, canton and parish codes for one place are four unrelated fields.
    ''' Nothing checks that a parish code belongs to the canton code, or the canton code to the
    ''' province.
    ''' </summary>
    Private codigoPaisDomicilioField As String

    Private codigoPaisFallecimientoField As String

    Private codigoPaisInscripcionField As String

    Private codigoPaisInscripcionDefuncionField As String

    Private codigoPaisInscripcionGeneroField As String

    Private codigoPaisMatrimonioField As String

    Private codigoPaisNacimientoField As String

    Private codigoParroquiaDomicilioField As String

    Private codigoParroquiaFallecimientoField As String

    Private codigoParroquiaInscripcionField As String

    Private codigoParroquiaInscripcionDefuncionField As String

    Private codigoParroquiaInscripcionGeneroField As String

    Private codigoParroquiaMatrimonioField As String

    Private codigoParroquiaNacimientoField As String

    ''' <summary>
    ''' Linked to profesionField by name only. Updating the code does not update the text shown
    ''' beside it.
    ''' </summary>
    Private codigoProfesionField As String

    Private codigoProvinciaDomicilioField As String

    Private codigoProvinciaFallecimientoField As String

    Private codigoProvinciaInscripcionField As String

    Private codigoProvinciaInscripcionDefuncionField As String

    Private codigoProvinciaInscripcionGeneroField As String

    Private codigoProvinciaMatrimonioField As String

    Private codigoProvinciaNacimientoField As String

    ''' <summary>
    ''' Sexo, Genero and their two codes are four separate fields, and no rule in the class ties any
    ''' of them to another.
    ''' </summary>
    Private codigoSexoField As String

    Private codigoTipoCedulaField As String

    Private condicionCeduladoField As String

    ''' <summary>
    ''' Text paired with codigoCondicionDonanteField. Neither property's setter touches the other.
    ''' </summary>
    Private condicionDonanteField As String

    ''' <summary>
    ''' Holds text only. The spouse's identifier is kept in nuiConyugeField, and the class never
    ''' checks the two against each other.
    ''' </summary>
    Private conyugeField As String

    ''' <summary>
    ''' Text counterpart of codigoDomicilioField. calleField and numeroCasaField hold further
    ''' address parts, and none of these fields is built from the others.
    ''' </summary>
    Private domicilioField As String

    ''' <summary>
    ''' Backs the [Error] property. The field name needs no brackets because errorField is not a
    ''' reserved word.
    ''' </summary>
    Private errorField As String

    Private estadoCivilField As String

    ''' <summary>
    ''' The date fields are plain strings with no parsing or format check. Sorting or comparing
    ''' them is textual, not chronological.
    ''' </summary>
    Private fechaActualizacionField As String

    ''' <summary>
    ''' Compared as text, "10" sorts before "9". Ordering records by this value therefore differs
    ''' from ordering by the date it holds whenever a part of the date differs in its number of
    ''' digits.
    ''' </summary>
    Private fechaCedulacionField As String

    Private fechaFallecimientoField As String

    ''' <summary>
    ''' There are eight date fields, from fechaActualizacionField to fechaNacimientoField, and their
    ''' properties are written one after another at Orders 70 to 77. Each holds unparsed text.
    ''' </summary>
    Private fechaInscripcionDefuncionField As String

    Private fechaInscripcionGeneroField As String

    ''' <summary>
    ''' Separate from fechaNacimientoField. No check makes one fall on or after the other.
    ''' </summary>
    Private fechaInscripcionNacimientoField As String

    Private fechaMatrimonioField As String

    Private fechaNacimientoField As String

    ''' <summary>
    ''' This holds the bytes decoded from base64 text. It is Nothing when the element is absent.
    ''' </summary>
    Private firmaField As Byte()

    ''' <summary>
    ''' Plain text, unlike firmaField, so XmlSerializer applies no base64 decoding to this value.
    ''' </summary>
    Private firmaElectronicaField As String

    ''' <summary>
    ''' This is the same kind of storage as firmaField. Nothing here checks that the bytes form
    ''' a valid image.
    ''' </summary>
    Private fotografiaField As Byte()

    Private generoField As String

    Private grupoEtnicoField As String

    ''' <summary>
    ''' Nothing in this class checks the length or the characters of this value. It is stored and
    ''' returned exactly as received.
    ''' </summary>
    Private individualDactilarField As String

    ''' <summary>
    ''' Pairs with codigoInstruccionField. Setting either one leaves the other as it was.
    ''' </summary>
    Private instruccionField As String

    Private lugarDefuncionField As String

    Private lugarFallecimientoField As String

    Private lugarInscripcionField As String

    Private lugarInscripcionGeneroField As String

    Private lugarMatrimonioField As String

    ''' <summary>
    ''' One of six Lugar text fields. Its code counterpart is codigoLugarNacimientoField, and the
    ''' two are set separately.
    ''' </summary>
    Private lugarNacimientoField As String

    ''' <summary>
    ''' Stored as String, so any leading zeros in the received value are kept.
    ''' </summary>
    Private nUIField As String

    ''' <summary>
    ''' Separate from nacionalidadMadreField and nacionalidadPadreField, and its value need not
    ''' match theirs.
    ''' </summary>
    Private nacionalidadField As String

    Private nacionalidadMadreField As String

    Private nacionalidadPadreField As String

    ''' <summary>
    ''' Distinct from nombresField. Either, both or neither may arrive filled.
    ''' </summary>
    Private nombreField As String

    Private nombreMadreField As String

    Private nombrePadreField As String

    Private nombresField As String

    ''' <summary>
    ''' As strings, "0123" and "123" are unequal. Matching this value against another record's NUI
    ''' must use the same text form on both sides.
    ''' </summary>
    Private nuiConyugeField As String

    Private nuiMadreField As String

    Private nuiPadreField As String

    ''' <summary>
    ''' Kept as a string because the value need not be numeric. Integer.Parse would throw
    ''' FormatException on text such as "12A", while Integer.TryParse returns False for it.
    ''' </summary>
    Private numeroCasaField As String

    ''' <summary>
    ''' Free text with no length limit in this class, held in memory as a whole.
    ''' </summary>
    Private observacionField As String

    ''' <summary>
    ''' Separate from observacionField. The class never merges the two notes.
    ''' </summary>
    Private observacionInstitucionField As String

    ''' <summary>
    ''' Like tomoField and actaField, this is text, so "7" and "07" count as different values.
    ''' </summary>
    Private paginaField As String

    Private paginaDefuncionField As String

    Private paginaMatrimonioField As String

    ''' <summary>
    ''' Text description of the country. Its code form, CodigoPaisDomicilio, is written at Order 40,
    ''' and PaisDomicilio itself at Order 108.
    ''' </summary>
    Private paisDomicilioField As String

    Private paisFallecimientoField As String

    Private paisInscripcionField As String

    Private paisInscripcionDefuncionField As String

    Private paisInscripcionGeneroField As String

    Private paisMatrimonioField As String

    Private paisNacimientoField As String

    ''' <summary>
    ''' Parish sits below canton only in naming. No structure in the class nests one inside the
    ''' other.
    ''' </summary>
    Private parroquiaDomicilioField As String

    Private parroquiaFallecimientoField As String

    Private parroquiaInscripcionField As String

    Private parroquiaInscripcionDefuncionField As String

    Private parroquiaInscripcionGeneroField As String

    Private parroquiaMatrimonioField As String

    Private parroquiaNacimientoField As String

    Private profesionField As String

    ''' <summary>
    ''' Province text for the Domicilio suffix. The canton and parish of the same place are in
    ''' cantonDomicilioField and parroquiaDomicilioField.
    ''' </summary>
    Private provinciaDomicilioField As String

    Private provinciaFallecimientoField As String

    Private provinciaInscripcionField As String

    Private provinciaInscripcionDefuncionField As String

    Private provinciaInscripcionGeneroField As String

    Private provinciaMatrimonioField As String

    Private provinciaNacimientoField As String

    Private sexoField As String

    ''' <summary>
    ''' Text form of codigoTipoCedulaField, set independently of it.
    ''' </summary>
    Private tipoCedulaField As String

    Private tomoField As String

    Private tomoDefuncionField As String

    ''' <summary>
    ''' Backs TomoMatrimonio, which has the highest Order in the class, 134.
    ''' </summary>
    Private tomoMatrimonioField As String

    ''' <summary>
    ''' The Order values 0 to 134 fix the element sequence XmlSerializer writes for this type.
    ''' Once one element member carries Order, every element member must carry it, or the
    ''' serializer throws InvalidOperationException when it is built. A new property therefore
    ''' needs its own Order that matches its place in the schema sequence. Form Unqualified
    ''' means the child element names carry no namespace, even though the type has one.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property Acta As String
        Get
            ' Returns the stored value as is, with no trimming or default, so Nothing reaches
            ' the caller when the element was missing.
            Return Me.actaField
        End Get
        Set
            ' The field is written before the event is raised. A handler that reads the
            ' property back inside PropertyChanged therefore sees the new value. If a handler
            ' throws, the exception leaves this setter with the field already changed.
            Me.actaField = value
            ' There is no comparison with the old value. Every assignment raises
            ' PropertyChanged, even one that repeats the current value. The string passed here
            ' becomes PropertyChangedEventArgs.PropertyName, which Windows Forms binding
            ' matches against property names to decide which bound controls to refresh.
            Me.RaisePropertyChanged(o.a(-1971332437))
        End Set
    End Property

    ''' <summary>
    ''' ActaDefuncion is written second, at Order 1, between Acta at 0 and ActaMatrimonio at 2.
    ''' Swapping two Order values swaps those two elements in the output.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
    Public Property ActaDefuncion As String
        Get
            ' Strings are immutable, so, unlike with the Firma array, a caller cannot change this
            ' record through the reference returned here.
            Return Me.actaDefuncionField
        End Get
        Set
            Me.actaDefuncionField = value
            ' The sender passed to handlers is Me. One handler attached to several ciudadano
            ' instances can therefore tell them apart through the sender argument.
            Me.RaisePropertyChanged(o.a(-1971332444))
        End Set
    End Property

    ''' <summary>
    ''' No ElementName is given, so the element is named ActaMatrimonio after the property. Renaming
    ''' the property renames the element that the serializer reads and writes.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
    Public Property ActaMatrimonio As String
        Get
            Return Me.actaMatrimonioField
        End Get
        Set
            ' Stored exactly as given, spaces included. No trimming or change of case happens
            ' here.
            Me.actaMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971332472))
        End Set
    End Property

    ''' <summary>
    ''' Like every Fecha property, this year arrives as text, and nothing here checks that it
    ''' holds only digits.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>
    Public Property AnioInscripcion As String
        Get
            ' Integer.TryParse returns False for Nothing or an empty string. For " 42 " it
            ' succeeds with 42, because leading and trailing white space is allowed by default.
            Return Me.anioInscripcionField
        End Get
        Set
            Me.anioInscripcionField = value
            ' Handlers run in the order they were attached, and this setter does not return until
            ' the last one has finished.
            Me.RaisePropertyChanged(o.a(-1971332353))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>
    Public Property Apellidos As String
        Get
            ' Returns Nothing until an Apellidos element has been read or the setter has been
            ' called. In Visual Basic, Apellidos = "" is True for Nothing as well, but
            ' Apellidos.Length throws NullReferenceException.
            Return Me.apellidosField
        End Get
        Set
            Me.apellidosField = value
            Me.RaisePropertyChanged(o.a(-1971332379))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>
    Public Property Calle As String
        Get
            Return Me.calleField
        End Get
        Set
            Me.calleField = value
            Me.RaisePropertyChanged(o.a(-1971332395))
        End Set
    End Property

    ''' <summary>
    ''' The canton text properties take Orders 6 to 12, and their Codigo counterparts take 16 to 22.
    ''' The three Clase elements sit between the two groups in the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>
    Public Property CantonDomicilio As String
        Get
            Return Me.cantonDomicilioField
        End Get
        Set
            Me.cantonDomicilioField = value
            ' The call to o.a is evaluated on every assignment, whether or not any handler is
            ' attached, because it is an argument to an ordinary method call.
            Me.RaisePropertyChanged(o.a(-1971332415))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>
    Public Property CantonFallecimiento As String
        Get
            Return Me.cantonFallecimientoField
        End Get
        Set
            Me.cantonFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971332553))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>
    Public Property CantonInscripcion As String
        Get
            Return Me.cantonInscripcionField
        End Get
        Set
            Me.cantonInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971332591))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>
    Public Property CantonInscripcionDefuncion As String
        Get
            Return Me.cantonInscripcionDefuncionField
        End Get
        Set
            ' Setting this leaves CantonInscripcion and CodigoCantonInscripcionDefuncion
            ' untouched. Code that edits a canton must set the matching code itself.
            Me.cantonInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971332487))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>
    Public Property CantonInscripcionGenero As String
        Get
            Return Me.cantonInscripcionGeneroField
        End Get
        Set
            Me.cantonInscripcionGeneroField = value
            ' A handler that assigns this same property again re-enters this setter. With no
            ' equality check it raises again, so an unconditional reassignment recurses until the
            ' stack overflows.
            Me.RaisePropertyChanged(o.a(-1971332520))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>
    Public Property CantonMatrimonio As String
        Get
            Return Me.cantonMatrimonioField
        End Get
        Set
            Me.cantonMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971332538))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>
    Public Property CantonNacimiento As String
        Get
            Return Me.cantonNacimientoField
        End Get
        Set
            Me.cantonNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971332689))
        End Set
    End Property

    ''' <summary>
    ''' Order 13 places Clase after the seven canton elements at 6 to 12 and before ClaseDefuncion
    ''' at 14.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>
    Public Property Clase As String
        Get
            Return Me.claseField
        End Get
        Set
            Me.claseField = value
            Me.RaisePropertyChanged(o.a(-1971332716))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>
    Public Property ClaseDefuncion As String
        Get
            Return Me.claseDefuncionField
        End Get
        Set
            Me.claseDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971332736))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>
    Public Property ClaseMatrimonio As String
        Get
            Return Me.claseMatrimonioField
        End Get
        Set
            Me.claseMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971332617))
        End Set
    End Property

    ''' <summary>
    ''' The Codigo properties and their text counterparts (here CantonDomicilio) are
    ''' independent. Setting one neither updates nor validates the other, so a record can hold a
    ''' code and a description that disagree.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>
    Public Property CodigoCantonDomicilio As String
        Get
            Return Me.codigoCantonDomicilioField
        End Get
        Set
            Me.codigoCantonDomicilioField = value
            ' Only this property's notification is raised. Bindings on CantonDomicilio are not
            ' refreshed, because this setter raises nothing for the text counterpart.
            Me.RaisePropertyChanged(o.a(-1971332643))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>
    Public Property CodigoCantonFallecimiento As String
        Get
            Return Me.codigoCantonFallecimientoField
        End Get
        Set
            Me.codigoCantonFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971332807))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>
    Public Property CodigoCantonInscripcion As String
        Get
            Return Me.codigoCantonInscripcionField
        End Get
        Set
            Me.codigoCantonInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971332839))
        End Set
    End Property

    ''' <summary>
    ''' Order 19 follows CodigoCantonInscripcion at 18, in the same way that
    ''' CantonInscripcionDefuncion at 9 follows CantonInscripcion at 8.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>
    Public Property CodigoCantonInscripcionDefuncion As String
        Get
            Return Me.codigoCantonInscripcionDefuncionField
        End Get
        Set
            Me.codigoCantonInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971332857))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>
    Public Property CodigoCantonInscripcionGenero As String
        Get
            Return Me.codigoCantonInscripcionGeneroField
        End Get
        Set
            Me.codigoCantonInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971332772))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>
    Public Property CodigoCantonMatrimonio As String
        Get
            Return Me.codigoCantonMatrimonioField
        End Get
        Set
            Me.codigoCantonMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971332944))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>
    Public Property CodigoCantonNacimiento As String
        Get
            Return Me.codigoCantonNacimientoField
        End Get
        Set
            Me.codigoCantonNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971332961))
        End Set
    End Property

    ''' <summary>
    ''' Order 23 puts this code right after the canton codes. Its text form, CondicionCedulado,
    ''' comes much later, at Order 64.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>
    Public Property CodigoCondicionCedulado As String
        Get
            Return Me.codigoCondicionCeduladoField
        End Get
        Set
            Me.codigoCondicionCeduladoField = value
            Me.RaisePropertyChanged(o.a(-1971332870))
        End Set
    End Property

    ''' <summary>
    ''' Its text pair is CondicionDonante at Order 65. The two are filled from different elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=24)>
    Public Property CodigoCondicionDonante As String
        Get
            Return Me.codigoCondicionDonanteField
        End Get
        Set
            Me.codigoCondicionDonanteField = value
            Me.RaisePropertyChanged(o.a(-1971332904))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=25)>
    Public Property CodigoDomicilio As String
        Get
            Return Me.codigoDomicilioField
        End Get
        Set
            Me.codigoDomicilioField = value
            ' Raises nothing for Domicilio, so a control bound to the text form keeps its old
            ' value until Domicilio itself is set.
            Me.RaisePropertyChanged(o.a(-1971332921))
        End Set
    End Property

    ''' <summary>
    ''' Error details travel in the same record as the person's data. No code here ties
    ''' CodigoError or Error to the other fields, so a record with an error code still exposes
    ''' whatever data elements were sent.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=26)>
    Public Property CodigoError As String
        Get
            ' Because the value is a string, a comparison against a particular code must match its
            ' exact text, including any leading zeros or surrounding spaces.
            Return Me.codigoErrorField
        End Get
        Set
            ' Assigning an error code clears no other field. Callers that reuse an instance
            ' keep the earlier data beside the new code.
            Me.codigoErrorField = value
            ' Raised on its own, apart from any Error assignment before or after it. A handler
            ' that shows both values sees one change at a time.
            Me.RaisePropertyChanged(o.a(-1971333075))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=27)>
    Public Property CodigoEstadoCivil As String
        Get
            Return Me.codigoEstadoCivilField
        End Get
        Set
            Me.codigoEstadoCivilField = value
            Me.RaisePropertyChanged(o.a(-1971333089))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=28)>
    Public Property CodigoGenero As String
        Get
            Return Me.codigoGeneroField
        End Get
        Set
            Me.codigoGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971333113))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=29)>
    Public Property CodigoGrupoEtnico As String
        Get
            Return Me.codigoGrupoEtnicoField
        End Get
        Set
            Me.codigoGrupoEtnicoField = value
            Me.RaisePropertyChanged(o.a(-1971333016))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=30)>
    Public Property CodigoInstruccion As String
        Get
            Return Me.codigoInstruccionField
        End Get
        Set
            Me.codigoInstruccionField = value
            Me.RaisePropertyChanged(o.a(-1971333040))
        End Set
    End Property

    ''' <summary>
    ''' The CodigoLugar properties take Orders 31 to 36. That is six slots, one fewer than the
    ''' canton, country, parish and province code groups each take.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=31)>
    Public Property CodigoLugarDefuncion As String
        Get
            Return Me.codigoLugarDefuncionField
        End Get
        Set
            Me.codigoLugarDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971331144))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=32)>
    Public Property CodigoLugarFallecimiento As String
        Get
            Return Me.codigoLugarFallecimientoField
        End Get
        Set
            Me.codigoLugarFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971331163))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=33)>
    Public Property CodigoLugarInscripcion As String
        Get
            Return Me.codigoLugarInscripcionField
        End Get
        Set
            Me.codigoLugarInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971331198))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=34)>
    Public Property CodigoLugarInscripcionGenero As String
        Get
            Return Me.codigoLugarInscripcionGeneroField
        End Get
        Set
            Me.codigoLugarInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971331103))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=35)>
    Public Property CodigoLugarMatrimonio As String
        Get
            Return Me.codigoLugarMatrimonioField
        End Get
        Set
            Me.codigoLugarMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971331134))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=36)>
    Public Property CodigoLugarNacimiento As String
        Get
            Return Me.codigoLugarNacimientoField
        End Get
        Set
            Me.codigoLugarNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971331282))
        End Set
    End Property

    ''' <summary>
    ''' Orders 37 to 39 hold the three nationality codes. Their text forms come much later, at 92 to
    ''' 94.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=37)>
    Public Property CodigoNacionalidad As String
        Get
            Return Me.codigoNacionalidadField
        End Get
        Set
            Me.codigoNacionalidadField = value
            Me.RaisePropertyChanged(o.a(-1971331318))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=38)>
    Public Property CodigoNacionalidadMadre As String
        Get
            Return Me.codigoNacionalidadMadreField
        End Get
        Set
            Me.codigoNacionalidadMadreField = value
            Me.RaisePropertyChanged(o.a(-1971331211))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=39)>
    Public Property CodigoNacionalidadPadre As String
        Get
            Return Me.codigoNacionalidadPadreField
        End Get
        Set
            Me.codigoNacionalidadPadreField = value
            Me.RaisePropertyChanged(o.a(-1971331245))
        End Set
    End Property

    ''' <summary>
    ''' The country codes take Orders 40 to 46, one for each place suffix, in the same suffix order
    ''' as the canton codes.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=40)>
    Public Property CodigoPaisDomicilio As String
        Get
            Return Me.codigoPaisDomicilioField
        End Get
        Set
            Me.codigoPaisDomicilioField = value
            Me.RaisePropertyChanged(o.a(-1971331407))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=41)>
    Public Property CodigoPaisFallecimiento As String
        Get
            Return Me.codigoPaisFallecimientoField
        End Get
        Set
            Me.codigoPaisFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971331429))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=42)>
    Public Property CodigoPaisInscripcion As String
        Get
            Return Me.codigoPaisInscripcionField
        End Get
        Set
            Me.codigoPaisInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971331335))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=43)>
    Public Property CodigoPaisInscripcionDefuncion As String
        Get
            Return Me.codigoPaisInscripcionDefuncionField
        End Get
        Set
            Me.codigoPaisInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971331355))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=44)>
    Public Property CodigoPaisInscripcionGenero As String
        Get
            Return Me.codigoPaisInscripcionGeneroField
        End Get
        Set
            Me.codigoPaisInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971331528))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=45)>
    Public Property CodigoPaisMatrimonio As String
        Get
            Return Me.codigoPaisMatrimonioField
        End Get
        Set
            Me.codigoPaisMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971331558))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=46)>
    Public Property CodigoPaisNacimiento As String
        Get
            Return Me.codigoPaisNacimientoField
        End Get
        Set
            Me.codigoPaisNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971331577))
        End Set
    End Property

    ''' <summary>
    ''' The parish codes take Orders 47 to 53. The province codes follow at 55 to 61, with
    ''' CodigoProfesion between the two groups at 54.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=47)>
    Public Property CodigoParroquiaDomicilio As String
        Get
            Return Me.codigoParroquiaDomicilioField
        End Get
        Set
            Me.codigoParroquiaDomicilioField = value
            Me.RaisePropertyChanged(o.a(-1971331488))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=48)>
    Public Property CodigoParroquiaFallecimiento As String
        Get
            Return Me.codigoParroquiaFallecimientoField
        End Get
        Set
            Me.codigoParroquiaFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971331519))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=49)>
    Public Property CodigoParroquiaInscripcion As String
        Get
            Return Me.codigoParroquiaInscripcionField
        End Get
        Set
            Me.codigoParroquiaInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971331678))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=50)>
    Public Property CodigoParroquiaInscripcionDefuncion As String
        Get
            Return Me.codigoParroquiaInscripcionDefuncionField
        End Get
        Set
            Me.codigoParroquiaInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971331707))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=51)>
    Public Property CodigoParroquiaInscripcionGenero As String
        Get
            Return Me.codigoParroquiaInscripcionGeneroField
        End Get
        Set
            Me.codigoParroquiaInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971331617))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=52)>
    Public Property CodigoParroquiaMatrimonio As String
        Get
            Return Me.codigoParroquiaMatrimonioField
        End Get
        Set
            Me.codigoParroquiaMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971331788))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=53)>
    Public Property CodigoParroquiaNacimiento As String
        Get
            Return Me.codigoParroquiaNacimientoField
        End Get
        Set
            Me.codigoParroquiaNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971331820))
        End Set
    End Property

    ''' <summary>
    ''' Across the class the Order values follow an ordinal, case-sensitive sort of the property
    ''' names. That puts this property at 54 between the parish and province codes, and puts NUI at
    ''' 91 ahead of Nacionalidad at 92, since uppercase U sorts before lowercase a.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=54)>
    Public Property CodigoProfesion As String
        Get
            Return Me.codigoProfesionField
        End Get
        Set
            Me.codigoProfesionField = value
            Me.RaisePropertyChanged(o.a(-1971331724))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=55)>
    Public Property CodigoProvinciaDomicilio As String
        Get
            Return Me.codigoProvinciaDomicilioField
        End Get
        Set
            Me.codigoProvinciaDomicilioField = value
            Me.RaisePropertyChanged(o.a(-1971331750))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=56)>
    Public Property CodigoProvinciaFallecimiento As String
        Get
            Return Me.codigoProvinciaFallecimientoField
        End Get
        Set
            Me.codigoProvinciaFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971331909))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=57)>
    Public Property CodigoProvinciaInscripcion As String
        Get
            Return Me.codigoProvinciaInscripcionField
        End Get
        Set
            Me.codigoProvinciaInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971331940))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=58)>
    Public Property CodigoProvinciaInscripcionDefuncion As String
        Get
            Return Me.codigoProvinciaInscripcionDefuncionField
        End Get
        Set
            Me.codigoProvinciaInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971331841))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=59)>
    Public Property CodigoProvinciaInscripcionGenero As String
        Get
            Return Me.codigoProvinciaInscripcionGeneroField
        End Get
        Set
            Me.codigoProvinciaInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971331895))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=60)>
    Public Property CodigoProvinciaMatrimonio As String
        Get
            Return Me.codigoProvinciaMatrimonioField
        End Get
        Set
            Me.codigoProvinciaMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971332050))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=61)>
    Public Property CodigoProvinciaNacimiento As String
        Get
            Return Me.codigoProvinciaNacimientoField
        End Get
        Set
            Me.codigoProvinciaNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971332082))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=62)>
    Public Property CodigoSexo As String
        Get
            Return Me.codigoSexoField
        End Get
        Set
            Me.codigoSexoField = value
            Me.RaisePropertyChanged(o.a(-1971331986))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=63)>
    Public Property CodigoTipoCedula As String
        Get
            Return Me.codigoTipoCedulaField
        End Get
        Set
            Me.codigoTipoCedulaField = value
            Me.RaisePropertyChanged(o.a(-1971332015))
        End Set
    End Property

    ''' <summary>
    ''' Order 64 places the text form directly after CodigoTipoCedula at 63, while its code form
    ''' sits at 23.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=64)>
    Public Property CondicionCedulado As String
        Get
            Return Me.condicionCeduladoField
        End Get
        Set
            Me.condicionCeduladoField = value
            Me.RaisePropertyChanged(o.a(-1971332026))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=65)>
    Public Property CondicionDonante As String
        Get
            Return Me.condicionDonanteField
        End Get
        Set
            Me.condicionDonanteField = value
            Me.RaisePropertyChanged(o.a(-1971346514))
        End Set
    End Property

    ''' <summary>
    ''' The name text is at Order 66 and NuiConyuge is at 99. They are separate elements, and either
    ''' may arrive without the other.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=66)>
    Public Property Conyuge As String
        Get
            Return Me.conyugeField
        End Get
        Set
            Me.conyugeField = value
            Me.RaisePropertyChanged(o.a(-1971346537))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=67)>
    Public Property Domicilio As String
        Get
            Return Me.domicilioField
        End Get
        Set
            Me.domicilioField = value
            Me.RaisePropertyChanged(o.a(-1971346555))
        End Set
    End Property

    ''' <summary>
    ''' The brackets are required because Error is a reserved word in Visual Basic. They do not
    ''' change the member name, so the XML element is still named Error.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=68)>
    Public Property [Error] As String
        Get
            Return Me.errorField
        End Get
        Set
            Me.errorField = value
            Me.RaisePropertyChanged(o.a(-1971346443))
        End Set
    End Property

    ''' <summary>
    ''' The text form is at Order 69 and the code at 27. Changing one does not refresh bindings on
    ''' the other, because each setter raises only its own notification.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=69)>
    Public Property EstadoCivil As String
        Get
            Return Me.estadoCivilField
        End Get
        Set
            Me.estadoCivilField = value
            Me.RaisePropertyChanged(o.a(-1971346463))
        End Set
    End Property

    ''' <summary>
    ''' Kept exactly as received. Any conversion to DateTime happens outside this class and has
    ''' to cope with Nothing and with unexpected formats.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=70)>
    Public Property FechaActualizacion As String
        Get
            Return Me.fechaActualizacionField
        End Get
        Set
            Me.fechaActualizacionField = value
            Me.RaisePropertyChanged(o.a(-1971346477))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=71)>
    Public Property FechaCedulacion As String
        Get
            Return Me.fechaCedulacionField
        End Get
        Set
            Me.fechaCedulacionField = value
            Me.RaisePropertyChanged(o.a(-1971346630))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=72)>
    Public Property FechaFallecimiento As String
        Get
            ' Unless a format and a culture are passed, DateTime.TryParse reads this text using
            ' the current culture. The same text can therefore parse differently on machines with
            ' different settings.
            Return Me.fechaFallecimientoField
        End Get
        Set
            Me.fechaFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971346656))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=73)>
    Public Property FechaInscripcionDefuncion As String
        Get
            Return Me.fechaInscripcionDefuncionField
        End Get
        Set
            Me.fechaInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971346677))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=74)>
    Public Property FechaInscripcionGenero As String
        Get
            Return Me.fechaInscripcionGeneroField
        End Get
        Set
            Me.fechaInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971346581))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=75)>
    Public Property FechaInscripcionNacimiento As String
        Get
            Return Me.fechaInscripcionNacimientoField
        End Get
        Set
            Me.fechaInscripcionNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971346602))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=76)>
    Public Property FechaMatrimonio As String
        Get
            Return Me.fechaMatrimonioField
        End Get
        Set
            Me.fechaMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971346775))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=77)>
    Public Property FechaNacimiento As String
        Get
            ' No parsed DateTime is cached here. Each read returns the raw text, so any
            ' computation from it has to parse again.
            Return Me.fechaNacimientoField
        End Get
        Set
            Me.fechaNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971346785))
        End Set
    End Property

    ''' <summary>
    ''' DataType base64Binary makes XmlSerializer decode base64 text into bytes on reading and
    ''' encode the bytes on writing. Nothing here limits the size of the array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=78)>
    Public Property Firma As Byte()
        Get
            ' Returns the stored array instance itself, not a copy. A caller that changes its
            ' contents changes this record without raising PropertyChanged.
            Return Me.firmaField
        End Get
        Set
            ' Only the array reference is stored. Replacing the array raises PropertyChanged,
            ' but editing its elements in place does not.
            Me.firmaField = value
            ' Raised even when value is Nothing. A handler that draws or checks the signature must
            ' test for Nothing before reading Length.
            Me.RaisePropertyChanged(o.a(-1971346811))
        End Set
    End Property

    ''' <summary>
    ''' Text, held separately from the byte array in Firma. The two are not linked or checked
    ''' against each other.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=79)>
    Public Property FirmaElectronica As String
        Get
            ' Returns the raw text. Any decoding or verification is left to the caller.
            Return Me.firmaElectronicaField
        End Get
        Set
            Me.firmaElectronicaField = value
            Me.RaisePropertyChanged(o.a(-1971346703))
        End Set
    End Property

    ''' <summary>
    ''' Encoded the same way as Firma. The bytes reach bound controls or callers unvalidated.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=80)>
    Public Property Fotografia As Byte()
        Get
            ' Two reads return the same array, so comparing them with Is gives True. Telling
            ' whether the photo's contents changed needs an element-by-element comparison.
            Return Me.fotografiaField
        End Get
        Set
            ' As with Firma, a later in-place change to the array's contents produces no
            ' notification.
            Me.fotografiaField = value
            ' When written, base64 turns each 3 bytes into 4 characters. A 30000-byte photo
            ' therefore becomes 40000 characters of XML text.
            Me.RaisePropertyChanged(o.a(-1971346714))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=81)>
    Public Property Genero As String
        Get
            Return Me.generoField
        End Get
        Set
            Me.generoField = value
            Me.RaisePropertyChanged(o.a(-1971346743))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=82)>
    Public Property GrupoEtnico As String
        Get
            Return Me.grupoEtnicoField
        End Get
        Set
            Me.grupoEtnicoField = value
            Me.RaisePropertyChanged(o.a(-1971346748))
        End Set
    End Property

    ''' <summary>
    ''' When this property is Nothing, XmlSerializer writes no IndividualDactilar element at all,
    ''' not even an empty one.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=83)>
    Public Property IndividualDactilar As String
        Get
            Return Me.individualDactilarField
        End Get
        Set
            Me.individualDactilarField = value
            Me.RaisePropertyChanged(o.a(-1971346890))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=84)>
    Public Property Instruccion As String
        Get
            Return Me.instruccionField
        End Get
        Set
            Me.instruccionField = value
            Me.RaisePropertyChanged(o.a(-1971346927))
        End Set
    End Property

    ''' <summary>
    ''' LugarDefuncion at 85 and LugarFallecimiento at 86 are separate elements with separate
    ''' fields. Nothing here uses one as a fallback for the other.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=85)>
    Public Property LugarDefuncion As String
        Get
            Return Me.lugarDefuncionField
        End Get
        Set
            Me.lugarDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971346941))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=86)>
    Public Property LugarFallecimiento As String
        Get
            Return Me.lugarFallecimientoField
        End Get
        Set
            Me.lugarFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971346826))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=87)>
    Public Property LugarInscripcion As String
        Get
            Return Me.lugarInscripcionField
        End Get
        Set
            Me.lugarInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971346863))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=88)>
    Public Property LugarInscripcionGenero As String
        Get
            Return Me.lugarInscripcionGeneroField
        End Get
        Set
            Me.lugarInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971346874))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=89)>
    Public Property LugarMatrimonio As String
        Get
            Return Me.lugarMatrimonioField
        End Get
        Set
            Me.lugarMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971347035))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=90)>
    Public Property LugarNacimiento As String
        Get
            Return Me.lugarNacimientoField
        End Get
        Set
            Me.lugarNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971347061))
        End Set
    End Property

    ''' <summary>
    ''' The serialized position comes from Order 91, not from where the property is declared.
    ''' Moving the declaration is safe, but changing the number reorders the output.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=91)>
    Public Property NUI As String
        Get
            ' No length or digit check runs here. Whatever text arrived is returned unchanged.
            Return Me.nUIField
        End Get
        Set
            ' Stored as String, so leading zeros in the value survive a round trip.
            Me.nUIField = value
            ' Reassigning the same identifier still notifies. A handler that starts a lookup for
            ' each change runs again even though the value did not change.
            Me.RaisePropertyChanged(o.a(-1971346959))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=92)>
    Public Property Nacionalidad As String
        Get
            Return Me.nacionalidadField
        End Get
        Set
            Me.nacionalidadField = value
            Me.RaisePropertyChanged(o.a(-1971346965))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=93)>
    Public Property NacionalidadMadre As String
        Get
            Return Me.nacionalidadMadreField
        End Get
        Set
            Me.nacionalidadMadreField = value
            Me.RaisePropertyChanged(o.a(-1971346980))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=94)>
    Public Property NacionalidadPadre As String
        Get
            Return Me.nacionalidadPadreField
        End Get
        Set
            Me.nacionalidadPadreField = value
            Me.RaisePropertyChanged(o.a(-1971347004))
        End Set
    End Property

    ''' <summary>
    ''' Nombre, Nombres and Apellidos are set independently. Nothing here builds one from the
    ''' others or checks that they agree.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=95)>
    Public Property Nombre As String
        Get
            Return Me.nombreField
        End Get
        Set
            Me.nombreField = value
            Me.RaisePropertyChanged(o.a(-1971335270))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=96)>
    Public Property NombreMadre As String
        Get
            Return Me.nombreMadreField
        End Get
        Set
            Me.nombreMadreField = value
            Me.RaisePropertyChanged(o.a(-1971347156))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=97)>
    Public Property NombrePadre As String
        Get
            Return Me.nombrePadreField
        End Get
        Set
            Me.nombrePadreField = value
            Me.RaisePropertyChanged(o.a(-1971347170))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=98)>
    Public Property Nombres As String
        Get
            Return Me.nombresField
        End Get
        Set
            Me.nombresField = value
            Me.RaisePropertyChanged(o.a(-1971347200))
        End Set
    End Property

    ''' <summary>
    ''' The related persons appear only as these strings. The record holds no nested ciudadano
    ''' objects for spouse or parents, so their details need a separate lookup.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=99)>
    Public Property NuiConyuge As String
        Get
            Return Me.nuiConyugeField
        End Get
        Set
            Me.nuiConyugeField = value
            Me.RaisePropertyChanged(o.a(-1971347074))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=100)>
    Public Property NuiMadre As String
        Get
            Return Me.nuiMadreField
        End Get
        Set
            Me.nuiMadreField = value
            Me.RaisePropertyChanged(o.a(-1971347103))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=101)>
    Public Property NuiPadre As String
        Get
            Return Me.nuiPadreField
        End Get
        Set
            Me.nuiPadreField = value
            Me.RaisePropertyChanged(o.a(-1971347106))
        End Set
    End Property

    ''' <summary>
    ''' Like the other text properties, this accepts any string. The setter does no numeric check
    ''' before storing it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=102)>
    Public Property NumeroCasa As String
        Get
            Return Me.numeroCasaField
        End Get
        Set
            Me.numeroCasaField = value
            Me.RaisePropertyChanged(o.a(-1971347121))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=103)>
    Public Property Observacion As String
        Get
            Return Me.observacionField
        End Get
        Set
            Me.observacionField = value
            Me.RaisePropertyChanged(o.a(-1971347266))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=104)>
    Public Property ObservacionInstitucion As String
        Get
            Return Me.observacionInstitucionField
        End Get
        Set
            Me.observacionInstitucionField = value
            Me.RaisePropertyChanged(o.a(-1971347296))
        End Set
    End Property

    ''' <summary>
    ''' Together with Tomo and Acta this forms a group of three strings. Each is set and
    ''' notified on its own, so a bound screen can briefly show a mix of old and new values
    ''' while they are assigned one by one.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=105)>
    Public Property Pagina As String
        Get
            Return Me.paginaField
        End Get
        Set
            Me.paginaField = value
            Me.RaisePropertyChanged(o.a(-1971347313))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=106)>
    Public Property PaginaDefuncion As String
        Get
            Return Me.paginaDefuncionField
        End Get
        Set
            Me.paginaDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971347206))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=107)>
    Public Property PaginaMatrimonio As String
        Get
            Return Me.paginaMatrimonioField
        End Get
        Set
            Me.paginaMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971347232))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=108)>
    Public Property PaisDomicilio As String
        Get
            Return Me.paisDomicilioField
        End Get
        Set
            Me.paisDomicilioField = value
            Me.RaisePropertyChanged(o.a(-1971347255))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=109)>
    Public Property PaisFallecimiento As String
        Get
            Return Me.paisFallecimientoField
        End Get
        Set
            Me.paisFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971347395))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=110)>
    Public Property PaisInscripcion As String
        Get
            Return Me.paisInscripcionField
        End Get
        Set
            Me.paisInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971347419))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=111)>
    Public Property PaisInscripcionDefuncion As String
        Get
            Return Me.paisInscripcionDefuncionField
        End Get
        Set
            Me.paisInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971347445))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=112)>
    Public Property PaisInscripcionGenero As String
        Get
            Return Me.paisInscripcionGeneroField
        End Get
        Set
            Me.paisInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971347352))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=113)>
    Public Property PaisMatrimonio As String
        Get
            Return Me.paisMatrimonioField
        End Get
        Set
            Me.paisMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971347372))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=114)>
    Public Property PaisNacimiento As String
        Get
            Return Me.paisNacimientoField
        End Get
        Set
            Me.paisNacimientoField = value
            ' An exception from one handler stops the later handlers from running. It leaves this
            ' setter and reaches the code that assigned PaisNacimiento.
            Me.RaisePropertyChanged(o.a(-1971345477))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=115)>
    Public Property ParroquiaDomicilio As String
        Get
            Return Me.parroquiaDomicilioField
        End Get
        Set
            Me.parroquiaDomicilioField = value
            Me.RaisePropertyChanged(o.a(-1971345490))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=116)>
    Public Property ParroquiaFallecimiento As String
        Get
            Return Me.parroquiaFallecimientoField
        End Get
        Set
            Me.parroquiaFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971345527))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=117)>
    Public Property ParroquiaInscripcion As String
        Get
            Return Me.parroquiaInscripcionField
        End Get
        Set
            Me.parroquiaInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971345420))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=118)>
    Public Property ParroquiaInscripcionDefuncion As String
        Get
            Return Me.parroquiaInscripcionDefuncionField
        End Get
        Set
            Me.parroquiaInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971345455))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=119)>
    Public Property ParroquiaInscripcionGenero As String
        Get
            Return Me.parroquiaInscripcionGeneroField
        End Get
        Set
            Me.parroquiaInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971345611))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=120)>
    Public Property ParroquiaMatrimonio As String
        Get
            Return Me.parroquiaMatrimonioField
        End Get
        Set
            Me.parroquiaMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971345644))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=121)>
    Public Property ParroquiaNacimiento As String
        Get
            Return Me.parroquiaNacimientoField
        End Get
        Set
            Me.parroquiaNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971345538))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=122)>
    Public Property Profesion As String
        Get
            Return Me.profesionField
        End Get
        Set
            Me.profesionField = value
            Me.RaisePropertyChanged(o.a(-1971345576))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=123)>
    Public Property ProvinciaDomicilio As String
        Get
            Return Me.provinciaDomicilioField
        End Get
        Set
            Me.provinciaDomicilioField = value
            ' Nothing here takes a lock. Concurrent assignments on one instance from different
            ' threads can interleave their notifications with each other's field writes.
            Me.RaisePropertyChanged(o.a(-1971345592))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=124)>
    Public Property ProvinciaFallecimiento As String
        Get
            Return Me.provinciaFallecimientoField
        End Get
        Set
            Me.provinciaFallecimientoField = value
            Me.RaisePropertyChanged(o.a(-1971345741))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=125)>
    Public Property ProvinciaInscripcion As String
        Get
            Return Me.provinciaInscripcionField
        End Get
        Set
            Me.provinciaInscripcionField = value
            Me.RaisePropertyChanged(o.a(-1971345762))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=126)>
    Public Property ProvinciaInscripcionDefuncion As String
        Get
            Return Me.provinciaInscripcionDefuncionField
        End Get
        Set
            Me.provinciaInscripcionDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971345669))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=127)>
    Public Property ProvinciaInscripcionGenero As String
        Get
            Return Me.provinciaInscripcionGeneroField
        End Get
        Set
            Me.provinciaInscripcionGeneroField = value
            Me.RaisePropertyChanged(o.a(-1971345697))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=128)>
    Public Property ProvinciaMatrimonio As String
        Get
            Return Me.provinciaMatrimonioField
        End Get
        Set
            Me.provinciaMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971345858))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=129)>
    Public Property ProvinciaNacimiento As String
        Get
            Return Me.provinciaNacimientoField
        End Get
        Set
            Me.provinciaNacimientoField = value
            Me.RaisePropertyChanged(o.a(-1971345896))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=130)>
    Public Property Sexo As String
        Get
            Return Me.sexoField
        End Get
        Set
            Me.sexoField = value
            ' The class does not override Equals. Two records holding identical values therefore
            ' compare unequal unless they are the same instance.
            Me.RaisePropertyChanged(o.a(-1971345918))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=131)>
    Public Property TipoCedula As String
        Get
            Return Me.tipoCedulaField
        End Get
        Set
            Me.tipoCedulaField = value
            Me.RaisePropertyChanged(o.a(-1971345793))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=132)>
    Public Property Tomo As String
        Get
            Return Me.tomoField
        End Get
        Set
            Me.tomoField = value
            ' No clone method exists in the class. Keeping a snapshot before editing means copying
            ' each property by hand, or serializing and reading back.
            Me.RaisePropertyChanged(o.a(-1971345810))
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=133)>
    Public Property TomoDefuncion As String
        Get
            Return Me.tomoDefuncionField
        End Get
        Set
            Me.tomoDefuncionField = value
            Me.RaisePropertyChanged(o.a(-1971345829))
        End Set
    End Property

    ''' <summary>
    ''' This is the last element in the sequence. A member added after it in the schema takes
    ''' the next free Order, 135.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=134)>
    Public Property TomoMatrimonio As String
        Get
            Return Me.tomoMatrimonioField
        End Get
        Set
            Me.tomoMatrimonioField = value
            Me.RaisePropertyChanged(o.a(-1971345841))
        End Set
    End Property

    ''' <summary>
    ''' This is the standard INotifyPropertyChanged event that Windows Forms binding listens to.
    ''' Handlers run synchronously on the thread that ran the setter. While controls are bound,
    ''' properties should be set on the UI thread so that control updates happen there.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Protected, so derived types can raise notifications for properties they add. The name is
    ''' passed through unchanged. Binding treats an empty string or Nothing as "all properties
    ''' changed".
    ''' </summary>
    Protected Sub RaisePropertyChanged(propertyName As String)
        ' RaiseEvent does nothing when no handler is attached. On a freshly created instance,
        ' such as one being filled by the serializer, setting properties notifies no one.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
