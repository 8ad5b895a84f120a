' Defines plain data classes that XmlSerializer turns into XML elements and back, all placed in
' the one XML type namespace set on each class. Each class is only private fields behind public
' read/write properties, with no logic, validation or defaults. The public property names, with
' their exact casing and declaration order, become the element names and element order on the
' wire. Respuesta_Orden, Respuesta_Parrilla and Respuesta_tema each wrap one array; those items
' nest cliente, Agencia, DetalleOrden, Tema, Programa, DETALLE_PARRILLA and CLASIFICACION objects.
' Nothing here keeps the ID and code fields that repeat across classes consistent with each other.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dbintermedia2
    
    ''' <summary>
    ''' Serializable lets runtime formatters copy the private fields by name, so renaming a field
    ''' breaks such streams even when the XML shape is unchanged. XmlType puts the class in the same
    ''' XML namespace used by every class in this file. DebuggerStepThrough makes the debugger step
    ''' over these accessors instead of into them. The class has no explicit constructor, so the
    ''' implicit parameterless one that XmlSerializer needs is always present.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class orden
        
        ''' <summary>
        ''' Long value type, so XmlSerializer always writes it, and a document that leaves the
        ''' element out deserializes as 0. A missing ID therefore cannot be told apart from a real
        ''' 0.
        ''' </summary>
        Private oRDENIDField As Long
        
        ''' <summary>
        ''' Holds a whole nested cliente object, not just a key. When it is Nothing the element is
        ''' left out of the XML, and reading a document without it leaves it Nothing, so consumers
        ''' must check for Nothing before reaching its properties.
        ''' </summary>
        Private clienteField As cliente
        
        ''' <summary>
        ''' Agencia is nested beside the plain AGNM_RUT string. Nothing in either class copies
        ''' Agencia.AGN_RUT into AGNM_RUT or checks that the two agree.
        ''' </summary>
        Private agenciaField As Agencia
        
        Private oRD_ESTADOField As String
        
        ''' <summary>
        ''' The same ORD_NRO name also appears on each DetalleOrden in Detalles, as an independent
        ''' string that is not kept in step with this one.
        ''' </summary>
        Private oRD_NROField As String
        
        ''' <summary>
        ''' Stored as free text, with no format or check digit validation anywhere in this class.
        ''' </summary>
        Private aGNM_RUTField As String
        
        Private oRD_AGNM_USRField As String
        
        Private oRD_AGNM_RESPField As String
        
        ''' <summary>
        ''' Kept as a String rather than a Date, so the serializer writes it exactly as set and does
        ''' no date parsing. Any format the two sides expect is not enforced here, unlike the Date
        ''' fields in DetalleOrden.
        ''' </summary>
        Private oRD_FECField As String
        
        ''' <summary>
        ''' Plain string carried next to the nested Cliente object. Nothing fills it from Cliente or
        ''' compares the two, so they can disagree.
        ''' </summary>
        Private oRD_CLIENTEField As String
        
        Private oRD_MEDIOField As String
        
        Private oRD_CANALField As String
        
        Private oRD_EJEC_CANALField As String
        
        Private oRD_PARR_ZONAField As String
        
        Private oRD_SOPORTEField As String
        
        Private oRD_OBSERVACIONESField As String
        
        Private oRD_CONTRATOField As String
        
        Private oRD_PERIODOField As String
        
        ''' <summary>
        ''' A String, so no numeric range or decimal format is checked, unlike the Long amounts
        ''' carried by DetalleOrden.
        ''' </summary>
        Private oRD_PRESUPUESTOField As String
        
        Private oRD_PRODUCTOField As String
        
        Private oRD_CAMPANAField As String
        
        ''' <summary>
        ''' Integer that defaults to 0 when the element is absent. No enumeration or list of allowed
        ''' values is defined in this class.
        ''' </summary>
        Private oRD_TIPO_PUBLICIDADField As Integer
        
        Private oRD_GRUPO_OBJETIVOField As String
        
        ''' <summary>
        ''' COMPANIA also appears on cliente and Tema, and Consulta carries IDCOMPANIA. Nothing
        ''' checks that an orden, its Cliente and the Tema of its details share one value.
        ''' </summary>
        Private cOMPANIAField As Integer
        
        Private cONTROL_ESTADOField As String
        
        ''' <summary>
        ''' XmlSerializer writes this as a Detalles wrapper element holding one DetalleOrden child
        ''' per item. When the array is Nothing the wrapper is omitted, and reading a document
        ''' without it leaves the property Nothing rather than an empty array.
        ''' </summary>
        Private detallesField() As DetalleOrden
        
        ''' <summary>
        ''' Declared after detallesField, so this value and the two below it are written after the
        ''' whole Detalles array. Moving a property moves its element, which changes the XML shape
        ''' that other parties see.
        ''' </summary>
        Private oRD_NRO_ARField As String
        
        Private mOTIVO_ARField As String
        
        Private eXPLICACIONField As String
        
        '''<remarks/>
        Public Property ORDENID() As Long
            Get
                Return Me.oRDENIDField
            End Get
            Set
                ' Setters accept any value, including negatives and Nothing. The serializer calls
                ' these same setters while reading, so no validation runs on incoming XML either.
                Me.oRDENIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Cliente() As cliente
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Agencia() As Agencia
            Get
                Return Me.agenciaField
            End Get
            Set
                Me.agenciaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_ESTADO() As String
            Get
                Return Me.oRD_ESTADOField
            End Get
            Set
                Me.oRD_ESTADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_NRO() As String
            Get
                Return Me.oRD_NROField
            End Get
            Set
                Me.oRD_NROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AGNM_RUT() As String
            Get
                Return Me.aGNM_RUTField
            End Get
            Set
                Me.aGNM_RUTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_AGNM_USR() As String
            Get
                Return Me.oRD_AGNM_USRField
            End Get
            Set
                Me.oRD_AGNM_USRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_AGNM_RESP() As String
            Get
                Return Me.oRD_AGNM_RESPField
            End Get
            Set
                Me.oRD_AGNM_RESPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_FEC() As String
            Get
                Return Me.oRD_FECField
            End Get
            Set
                Me.oRD_FECField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_CLIENTE() As String
            Get
                Return Me.oRD_CLIENTEField
            End Get
            Set
                Me.oRD_CLIENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_MEDIO() As String
            Get
                Return Me.oRD_MEDIOField
            End Get
            Set
                Me.oRD_MEDIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_CANAL() As String
            Get
                Return Me.oRD_CANALField
            End Get
            Set
                Me.oRD_CANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_EJEC_CANAL() As String
            Get
                Return Me.oRD_EJEC_CANALField
            End Get
            Set
                Me.oRD_EJEC_CANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_PARR_ZONA() As String
            Get
                Return Me.oRD_PARR_ZONAField
            End Get
            Set
                Me.oRD_PARR_ZONAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_SOPORTE() As String
            Get
                Return Me.oRD_SOPORTEField
            End Get
            Set
                Me.oRD_SOPORTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_OBSERVACIONES() As String
            Get
                Return Me.oRD_OBSERVACIONESField
            End Get
            Set
                Me.oRD_OBSERVACIONESField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_CONTRATO() As String
            Get
                Return Me.oRD_CONTRATOField
            End Get
            Set
                Me.oRD_CONTRATOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_PERIODO() As String
            Get
                Return Me.oRD_PERIODOField
            End Get
            Set
                Me.oRD_PERIODOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_PRESUPUESTO() As String
            Get
                Return Me.oRD_PRESUPUESTOField
            End Get
            Set
                Me.oRD_PRESUPUESTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_PRODUCTO() As String
            Get
                Return Me.oRD_PRODUCTOField
            End Get
            Set
                Me.oRD_PRODUCTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_CAMPANA() As String
            Get
                Return Me.oRD_CAMPANAField
            End Get
            Set
                Me.oRD_CAMPANAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_TIPO_PUBLICIDAD() As Integer
            Get
                Return Me.oRD_TIPO_PUBLICIDADField
            End Get
            Set
                Me.oRD_TIPO_PUBLICIDADField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_GRUPO_OBJETIVO() As String
            Get
                Return Me.oRD_GRUPO_OBJETIVOField
            End Get
            Set
                Me.oRD_GRUPO_OBJETIVOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COMPANIA() As Integer
            Get
                Return Me.cOMPANIAField
            End Get
            Set
                Me.cOMPANIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CONTROL_ESTADO() As String
            Get
                Return Me.cONTROL_ESTADOField
            End Get
            Set
                Me.cONTROL_ESTADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Detalles() As DetalleOrden()
            Get
                ' Returns the stored array reference itself, not a copy, so a caller that changes
                ' an element is changing this orden's details.
                Return Me.detallesField
            End Get
            Set
                ' Keeps the caller's array as given, without copying it and without rejecting
                ' Nothing or an empty array.
                Me.detallesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_NRO_AR() As String
            Get
                Return Me.oRD_NRO_ARField
            End Get
            Set
                Me.oRD_NRO_ARField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MOTIVO_AR() As String
            Get
                Return Me.mOTIVO_ARField
            End Get
            Set
                Me.mOTIVO_ARField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EXPLICACION() As String
            Get
                Return Me.eXPLICACIONField
            End Get
            Set
                Me.eXPLICACIONField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class cliente
        
        ''' <summary>
        ''' cliente is nested both in orden and in Tema, and has the same shape in both places. It
        ''' is a flat class with no child objects.
        ''' </summary>
        Private cLT_RUTField As String
        
        Private cLT_RAZON_SOCIALField As String
        
        ''' <summary>
        ''' Integer that reads as 0 when absent, so an omitted company and an explicit 0 look the
        ''' same.
        ''' </summary>
        Private cOMPANIAField As Integer
        
        ''' <summary>
        ''' Tema declares its own EQUIVALENCIA string. The two are separate fields, and nothing
        ''' copies one into the other.
        ''' </summary>
        Private eQUIVALENCIAField As String
        
        '''<remarks/>
        Public Property CLT_RUT() As String
            Get
                Return Me.cLT_RUTField
            End Get
            Set
                Me.cLT_RUTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CLT_RAZON_SOCIAL() As String
            Get
                Return Me.cLT_RAZON_SOCIALField
            End Get
            Set
                Me.cLT_RAZON_SOCIALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COMPANIA() As Integer
            Get
                Return Me.cOMPANIAField
            End Get
            Set
                Me.cOMPANIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EQUIVALENCIA() As String
            Get
                Return Me.eQUIVALENCIAField
            End Get
            Set
                Me.eQUIVALENCIAField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLASIFICACION
        
        ''' <summary>
        ''' CLASIFICACION objects are the items of DETALLE_PARRILLA.PRG_CLASIFICACION. Each item
        ''' repeats a DET_PARRID, but nothing here compares it with the DET_PARRID of the
        ''' DETALLE_PARRILLA that holds it.
        ''' </summary>
        Private cLA_IDField As Integer
        
        Private dET_PARRIDField As Integer
        
        Private cLA_TARIFAField As String
        
        ''' <summary>
        ''' Long that defaults to 0 when missing. The CLA_TARIFA string beside it is neither derived
        ''' from this value nor checked against it.
        ''' </summary>
        Private cLA_VALOR_BASEField As Long
        
        Private cLA_ID_CANALField As Integer
        
        ''' <summary>
        ''' Integer here, but String in DETALLE_PARRILLA and DetalleOrden. In code compiled with
        ''' Option Strict Off, assigning one of those strings to this property converts at run time
        ''' and throws InvalidCastException for non-numeric text.
        ''' </summary>
        Private dET_PARRID_CANALField As Integer
        
        ''' <summary>
        ''' A third channel-like Integer beside CLA_ID_CANAL and DET_PARRID_CANAL. None of the three
        ''' is derived from another.
        ''' </summary>
        Private cLA_CANALField As Integer
        
        '''<remarks/>
        Public Property CLA_ID() As Integer
            Get
                Return Me.cLA_IDField
            End Get
            Set
                Me.cLA_IDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARRID() As Integer
            Get
                Return Me.dET_PARRIDField
            End Get
            Set
                Me.dET_PARRIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CLA_TARIFA() As String
            Get
                Return Me.cLA_TARIFAField
            End Get
            Set
                Me.cLA_TARIFAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CLA_VALOR_BASE() As Long
            Get
                Return Me.cLA_VALOR_BASEField
            End Get
            Set
                Me.cLA_VALOR_BASEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CLA_ID_CANAL() As Integer
            Get
                Return Me.cLA_ID_CANALField
            End Get
            Set
                Me.cLA_ID_CANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARRID_CANAL() As Integer
            Get
                Return Me.dET_PARRID_CANALField
            End Get
            Set
                Me.dET_PARRID_CANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CLA_CANAL() As Integer
            Get
                Return Me.cLA_CANALField
            End Get
            Set
                Me.cLA_CANALField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class DETALLE_PARRILLA
        
        Private dET_PARRIDField As Integer
        
        ''' <summary>
        ''' Integer, while PARRILLA.PARRID is Long. Copying a parent value above 2147483647 into
        ''' this property throws OverflowException, both through implicit conversion under Option
        ''' Strict Off and through an explicit CInt.
        ''' </summary>
        Private pARRIDField As Integer
        
        ''' <summary>
        ''' The nested Programa has its own PRG_CODMEGATIME. The two copies are independent, so code
        ''' that updates one must also update the other if they are meant to match.
        ''' </summary>
        Private pRG_CODMEGATIMEField As String
        
        ''' <summary>
        ''' Nested Programa object, omitted from the XML when Nothing and left Nothing when absent
        ''' on input.
        ''' </summary>
        Private programaField As Programa
        
        ''' <summary>
        ''' Serialized as a PRG_CLASIFICACION wrapper holding one CLASIFICACION child per item. The
        ''' property name sets the wrapper's name and the class name sets the item name.
        ''' </summary>
        Private pRG_CLASIFICACIONField() As CLASIFICACION
        
        Private dET_PARRID_CANALField As String
        
        Private dET_PARRID_AGMField As String
        
        ''' <summary>
        ''' Date values are written as xs:dateTime. A Local value carries the machine's UTC offset
        ''' and an Unspecified value carries none, so the same clock time can be read back
        ''' differently on another machine. When the element is absent the field stays at
        ''' Date.MinValue.
        ''' </summary>
        Private dET_PARR_FECField As Date
        
        ''' <summary>
        ''' Holds a time inside a full Date, so its date part is serialized too. Comparing two of
        ''' these values compares the whole date and time, not only the hour.
        ''' </summary>
        Private dET_PARR_HORA_INIField As Date
        
        Private dET_PARR_HORA_FINField As Date
        
        ''' <summary>
        ''' Text form kept beside the Date fields. Nothing here fills STRDET_PARR_FEC,
        ''' STRDET_PARR_HORA_INI or STRDET_PARR_HORA_FIN from DET_PARR_FEC, DET_PARR_HORA_INI or
        ''' DET_PARR_HORA_FIN, so the two forms can disagree.
        ''' </summary>
        Private sTRDET_PARR_FECField As String
        
        Private sTRDET_PARR_HORA_INIField As String
        
        Private sTRDET_PARR_HORA_FINField As String
        
        Private dET_PARR_BLOQUE_HORARIOField As String
        
        Private dET_PARR_DIA_SEMANAField As String
        
        '''<remarks/>
        Public Property DET_PARRID() As Integer
            Get
                Return Me.dET_PARRIDField
            End Get
            Set
                Me.dET_PARRIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARRID() As Integer
            Get
                Return Me.pARRIDField
            End Get
            Set
                Me.pARRIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_CODMEGATIME() As String
            Get
                Return Me.pRG_CODMEGATIMEField
            End Get
            Set
                Me.pRG_CODMEGATIMEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Programa() As Programa
            Get
                Return Me.programaField
            End Get
            Set
                Me.programaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_CLASIFICACION() As CLASIFICACION()
            Get
                Return Me.pRG_CLASIFICACIONField
            End Get
            Set
                Me.pRG_CLASIFICACIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARRID_CANAL() As String
            Get
                Return Me.dET_PARRID_CANALField
            End Get
            Set
                Me.dET_PARRID_CANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARRID_AGM() As String
            Get
                Return Me.dET_PARRID_AGMField
            End Get
            Set
                Me.dET_PARRID_AGMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARR_FEC() As Date
            Get
                Return Me.dET_PARR_FECField
            End Get
            Set
                Me.dET_PARR_FECField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARR_HORA_INI() As Date
            Get
                Return Me.dET_PARR_HORA_INIField
            End Get
            Set
                Me.dET_PARR_HORA_INIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARR_HORA_FIN() As Date
            Get
                Return Me.dET_PARR_HORA_FINField
            End Get
            Set
                Me.dET_PARR_HORA_FINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property STRDET_PARR_FEC() As String
            Get
                Return Me.sTRDET_PARR_FECField
            End Get
            Set
                Me.sTRDET_PARR_FECField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property STRDET_PARR_HORA_INI() As String
            Get
                Return Me.sTRDET_PARR_HORA_INIField
            End Get
            Set
                Me.sTRDET_PARR_HORA_INIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property STRDET_PARR_HORA_FIN() As String
            Get
                Return Me.sTRDET_PARR_HORA_FINField
            End Get
            Set
                Me.sTRDET_PARR_HORA_FINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARR_BLOQUE_HORARIO() As String
            Get
                Return Me.dET_PARR_BLOQUE_HORARIOField
            End Get
            Set
                Me.dET_PARR_BLOQUE_HORARIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARR_DIA_SEMANA() As String
            Get
                Return Me.dET_PARR_DIA_SEMANAField
            End Get
            Set
                Me.dET_PARR_DIA_SEMANAField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Programa
        
        ''' <summary>
        ''' Programa is nested both in DETALLE_PARRILLA and in DetalleOrden. It carries its own
        ''' Integer DET_PARRID, independent of any DET_PARRID on the object that holds it.
        ''' </summary>
        Private dET_PARRIDField As Integer
        
        Private pRG_CODMEGATIMEField As String
        
        Private pRG_GENEROField As String
        
        Private pRG_SUBGENEROField As String
        
        Private pRG_PADREField As String
        
        ''' <summary>
        ''' PRG_IDCANAL and CANAL are separate strings. Neither one is derived from the other.
        ''' </summary>
        Private pRG_IDCANALField As String
        
        Private cANALField As String
        
        Private pRG_NOMBREField As String
        
        Private pRG_FONDOField As String
        
        Private pRG_TITULOField As String
        
        Private pRG_COMENTARIOSField As String
        
        Private pRG_LOGOField As String
        
        '''<remarks/>
        Public Property DET_PARRID() As Integer
            Get
                Return Me.dET_PARRIDField
            End Get
            Set
                Me.dET_PARRIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_CODMEGATIME() As String
            Get
                Return Me.pRG_CODMEGATIMEField
            End Get
            Set
                Me.pRG_CODMEGATIMEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_GENERO() As String
            Get
                Return Me.pRG_GENEROField
            End Get
            Set
                Me.pRG_GENEROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_SUBGENERO() As String
            Get
                Return Me.pRG_SUBGENEROField
            End Get
            Set
                Me.pRG_SUBGENEROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_PADRE() As String
            Get
                Return Me.pRG_PADREField
            End Get
            Set
                Me.pRG_PADREField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_IDCANAL() As String
            Get
                Return Me.pRG_IDCANALField
            End Get
            Set
                Me.pRG_IDCANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANAL() As String
            Get
                Return Me.cANALField
            End Get
            Set
                Me.cANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_NOMBRE() As String
            Get
                Return Me.pRG_NOMBREField
            End Get
            Set
                Me.pRG_NOMBREField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_FONDO() As String
            Get
                Return Me.pRG_FONDOField
            End Get
            Set
                Me.pRG_FONDOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_TITULO() As String
            Get
                Return Me.pRG_TITULOField
            End Get
            Set
                Me.pRG_TITULOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_COMENTARIOS() As String
            Get
                Return Me.pRG_COMENTARIOSField
            End Get
            Set
                Me.pRG_COMENTARIOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRG_LOGO() As String
            Get
                Return Me.pRG_LOGOField
            End Get
            Set
                Me.pRG_LOGOField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PARRILLA
        
        ''' <summary>
        ''' Long identifier, defaulting to 0 when absent, that the Det_parrilla items reference
        ''' through their Integer PARRID.
        ''' </summary>
        Private pARRIDField As Long
        
        Private pARR_ESTADOField As String
        
        Private pARRID_CANALField As String
        
        Private pARRID_AGMField As String
        
        Private pARR_CANALField As String
        
        Private pARR_ZONAField As String
        
        Private pARR_PERIODOField As String
        
        ''' <summary>
        ''' There is no check that PARR_FEC_DESDE comes before PARR_FEC_HASTA. Either one is
        ''' Date.MinValue when its element is missing, so a range built from partial input can start
        ''' at Date.MinValue.
        ''' </summary>
        Private pARR_FEC_DESDEField As Date
        
        Private pARR_FEC_HASTAField As Date
        
        Private pARR_COMENTARIOSField As String
        
        Private pARR_CONTACTOSField As String
        
        ''' <summary>
        ''' The element name comes from the public property Det_parrilla, with that exact casing,
        ''' not from this private field. Renaming either the property or the DETALLE_PARRILLA class
        ''' changes the XML that readers expect.
        ''' </summary>
        Private det_parrillaField() As DETALLE_PARRILLA
        
        ''' <summary>
        ''' Text counterparts of PARR_FEC_DESDE and PARR_FEC_HASTA. They are set only by whoever
        ''' fills the object and are never derived from the Date fields.
        ''' </summary>
        Private sTRPARR_FEC_DESDEField As String
        
        Private sTRPARR_FEC_HASTAField As String
        
        '''<remarks/>
        Public Property PARRID() As Long
            Get
                Return Me.pARRIDField
            End Get
            Set
                Me.pARRIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARR_ESTADO() As String
            Get
                Return Me.pARR_ESTADOField
            End Get
            Set
                Me.pARR_ESTADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARRID_CANAL() As String
            Get
                Return Me.pARRID_CANALField
            End Get
            Set
                Me.pARRID_CANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARRID_AGM() As String
            Get
                Return Me.pARRID_AGMField
            End Get
            Set
                Me.pARRID_AGMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARR_CANAL() As String
            Get
                Return Me.pARR_CANALField
            End Get
            Set
                Me.pARR_CANALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARR_ZONA() As String
            Get
                Return Me.pARR_ZONAField
            End Get
            Set
                Me.pARR_ZONAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARR_PERIODO() As String
            Get
                Return Me.pARR_PERIODOField
            End Get
            Set
                Me.pARR_PERIODOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARR_FEC_DESDE() As Date
            Get
                Return Me.pARR_FEC_DESDEField
            End Get
            Set
                Me.pARR_FEC_DESDEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARR_FEC_HASTA() As Date
            Get
                Return Me.pARR_FEC_HASTAField
            End Get
            Set
                Me.pARR_FEC_HASTAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARR_COMENTARIOS() As String
            Get
                Return Me.pARR_COMENTARIOSField
            End Get
            Set
                Me.pARR_COMENTARIOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARR_CONTACTOS() As String
            Get
                Return Me.pARR_CONTACTOSField
            End Get
            Set
                Me.pARR_CONTACTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Det_parrilla() As DETALLE_PARRILLA()
            Get
                Return Me.det_parrillaField
            End Get
            Set
                Me.det_parrillaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property STRPARR_FEC_DESDE() As String
            Get
                Return Me.sTRPARR_FEC_DESDEField
            End Get
            Set
                Me.sTRPARR_FEC_DESDEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property STRPARR_FEC_HASTA() As String
            Get
                Return Me.sTRPARR_FEC_HASTAField
            End Get
            Set
                Me.sTRPARR_FEC_HASTAField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Respuesta_Parrilla
        
        ''' <summary>
        ''' This is the class's only member, so it serializes as a Respuesta_Parrilla element
        ''' containing a lowercase parrillas element. That element holds one PARRILLA child per
        ''' item. An empty array writes an empty parrillas element, while Nothing omits it.
        ''' </summary>
        Private parrillasField() As PARRILLA
        
        '''<remarks/>
        Public Property parrillas() As PARRILLA()
            Get
                Return Me.parrillasField
            End Get
            Set
                Me.parrillasField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Respuesta_tema
        
        ''' <summary>
        ''' Written as a Temas element with one Tema child per item. Element names are case
        ''' sensitive, so a reader expecting temas would find nothing.
        ''' </summary>
        Private temasField() As Tema
        
        '''<remarks/>
        Public Property Temas() As Tema()
            Get
                Return Me.temasField
            End Get
            Set
                Me.temasField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Tema
        
        ''' <summary>
        ''' Integer identifier, whereas orden.ORDENID and DetalleOrden.ORDID are Long. Copying those
        ''' Long values into this property overflows above 2147483647.
        ''' </summary>
        Private iDTEMAField As Integer
        
        Private tMA_COD_MEGATIMEField As String
        
        Private tMA_ESTADOField As String
        
        ''' <summary>
        ''' Nested cliente and Agencia objects, each left out of the XML when Nothing, as on orden.
        ''' Each Tema carries its own copies of them.
        ''' </summary>
        Private clienteField As cliente
        
        Private aGNM_RUTField As String
        
        Private tMA_COD_AG_MEDIOSField As String
        
        Private agenciaField As Agencia
        
        Private tMA_COD_AG_CREATIVAField As String
        
        ''' <summary>
        ''' Integer with no unit or range defined here. It defaults to 0 when the element is absent.
        ''' </summary>
        Private tMA_DURACIONField As Integer
        
        Private tMA_GLOSAField As String
        
        ''' <summary>
        ''' An Integer rather than a Boolean, so any integer value is accepted. No set of allowed
        ''' values is defined in this class.
        ''' </summary>
        Private tMA_COOPERADOField As Integer
        
        Private tMA_OBSField As String
        
        Private tMA_CALIDADField As String
        
        ''' <summary>
        ''' Kept as text, unlike the Date range on PARRILLA, so no date parsing or comparison
        ''' happens on this value.
        ''' </summary>
        Private tMA_FEC_DESDEField As String
        
        Private tMA_RUBROField As String
        
        Private tMA_MARCAField As String
        
        Private tMA_CAMPANAField As String
        
        Private tMA_PRODUCTOField As String
        
        Private cOMPANIAField As Integer
        
        Private cONTROL_ESTADOField As String
        
        Private eQUIVALENCIAField As String
        
        '''<remarks/>
        Public Property IDTEMA() As Integer
            Get
                Return Me.iDTEMAField
            End Get
            Set
                Me.iDTEMAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_COD_MEGATIME() As String
            Get
                Return Me.tMA_COD_MEGATIMEField
            End Get
            Set
                Me.tMA_COD_MEGATIMEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_ESTADO() As String
            Get
                Return Me.tMA_ESTADOField
            End Get
            Set
                Me.tMA_ESTADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Cliente() As cliente
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AGNM_RUT() As String
            Get
                Return Me.aGNM_RUTField
            End Get
            Set
                Me.aGNM_RUTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_COD_AG_MEDIOS() As String
            Get
                Return Me.tMA_COD_AG_MEDIOSField
            End Get
            Set
                Me.tMA_COD_AG_MEDIOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Agencia() As Agencia
            Get
                Return Me.agenciaField
            End Get
            Set
                Me.agenciaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_COD_AG_CREATIVA() As String
            Get
                Return Me.tMA_COD_AG_CREATIVAField
            End Get
            Set
                Me.tMA_COD_AG_CREATIVAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_DURACION() As Integer
            Get
                Return Me.tMA_DURACIONField
            End Get
            Set
                Me.tMA_DURACIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_GLOSA() As String
            Get
                Return Me.tMA_GLOSAField
            End Get
            Set
                Me.tMA_GLOSAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_COOPERADO() As Integer
            Get
                Return Me.tMA_COOPERADOField
            End Get
            Set
                Me.tMA_COOPERADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_OBS() As String
            Get
                Return Me.tMA_OBSField
            End Get
            Set
                Me.tMA_OBSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_CALIDAD() As String
            Get
                Return Me.tMA_CALIDADField
            End Get
            Set
                Me.tMA_CALIDADField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_FEC_DESDE() As String
            Get
                Return Me.tMA_FEC_DESDEField
            End Get
            Set
                Me.tMA_FEC_DESDEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_RUBRO() As String
            Get
                Return Me.tMA_RUBROField
            End Get
            Set
                Me.tMA_RUBROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_MARCA() As String
            Get
                Return Me.tMA_MARCAField
            End Get
            Set
                Me.tMA_MARCAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_CAMPANA() As String
            Get
                Return Me.tMA_CAMPANAField
            End Get
            Set
                Me.tMA_CAMPANAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TMA_PRODUCTO() As String
            Get
                Return Me.tMA_PRODUCTOField
            End Get
            Set
                Me.tMA_PRODUCTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COMPANIA() As Integer
            Get
                Return Me.cOMPANIAField
            End Get
            Set
                Me.cOMPANIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CONTROL_ESTADO() As String
            Get
                Return Me.cONTROL_ESTADOField
            End Get
            Set
                Me.cONTROL_ESTADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EQUIVALENCIA() As String
            Get
                Return Me.eQUIVALENCIAField
            End Get
            Set
                Me.eQUIVALENCIAField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Agencia
        
        ''' <summary>
        ''' Agencia is nested in both orden and Tema. AGNID is a Long that reads as 0 when absent.
        ''' </summary>
        Private aGNIDField As Long
        
        Private cODIGOMEGATIMEField As String
        
        ''' <summary>
        ''' AGN_RUT is separate from the AGNM_RUT strings on orden and Tema. Nothing links the two.
        ''' </summary>
        Private aGN_RUTField As String
        
        Private aGN_NOMBREField As String
        
        '''<remarks/>
        Public Property AGNID() As Long
            Get
                Return Me.aGNIDField
            End Get
            Set
                Me.aGNIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CODIGOMEGATIME() As String
            Get
                Return Me.cODIGOMEGATIMEField
            End Get
            Set
                Me.cODIGOMEGATIMEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AGN_RUT() As String
            Get
                Return Me.aGN_RUTField
            End Get
            Set
                Me.aGN_RUTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AGN_NOMBRE() As String
            Get
                Return Me.aGN_NOMBREField
            End Get
            Set
                Me.aGN_NOMBREField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Respuesta_Orden
        
        ''' <summary>
        ''' Serialized as an Ordenes wrapper with one orden element per item, named after the
        ''' lowercase class name. For example, two orders produce Ordenes containing two orden
        ''' elements, an empty array writes an empty Ordenes element, and Nothing omits the wrapper.
        ''' </summary>
        Private ordenesField() As orden
        
        '''<remarks/>
        Public Property Ordenes() As orden()
            Get
                Return Me.ordenesField
            End Get
            Set
                Me.ordenesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Consulta
        
        ''' <summary>
        ''' The only member of Consulta. Because it is a value type that defaults to 0, a request
        ''' that omits the element looks the same as one that sends 0.
        ''' </summary>
        Private iDCOMPANIAField As Integer
        
        '''<remarks/>
        Public Property IDCOMPANIA() As Integer
            Get
                Return Me.iDCOMPANIAField
            End Get
            Set
                Me.iDCOMPANIAField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Resultado
        
        ''' <summary>
        ''' Long ID that reads as 0 when absent, so a caller cannot tell a missing ID from a
        ''' returned 0.
        ''' </summary>
        Private idField As Long
        
        Private dESCRIPCIONField As String
        
        ''' <summary>
        ''' Integer with no constants or enumeration defined here. Both sides must agree on what
        ''' each value means, since the class itself imposes no range.
        ''' </summary>
        Private estadoField As Integer
        
        '''<remarks/>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DESCRIPCION() As String
            Get
                Return Me.dESCRIPCIONField
            End Get
            Set
                Me.dESCRIPCIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Estado() As Integer
            Get
                Return Me.estadoField
            End Get
            Set
                Me.estadoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class DetalleOrden
        
        ''' <summary>
        ''' ORDID is a Long, as is orden.ORDENID, so copying between the two needs no narrowing
        ''' conversion.
        ''' </summary>
        Private oRDIDField As Long
        
        ''' <summary>
        ''' Each detail holds a full Tema object. XmlSerializer does not track shared references, so
        ''' three details that point to one Tema instance produce three complete Tema elements, and
        ''' reading them back creates three separate instances.
        ''' </summary>
        Private temaField As Tema
        
        ''' <summary>
        ''' Independent copy of an order number. Nothing sets it from the ORD_NRO of the orden whose
        ''' Detalles array contains this item.
        ''' </summary>
        Private oRD_NROField As String
        
        ''' <summary>
        ''' The property is named programa in lowercase, so its element is programa, while
        ''' DETALLE_PARRILLA exposes the same type as Programa. Because XML names are case
        ''' sensitive, the two elements cannot be swapped.
        ''' </summary>
        Private programaField As Programa
        
        Private dET_ORDIDAGMField As String
        
        ''' <summary>
        ''' DET_ORD_FEC and DET_ORD_HORARIO are serialized as full xs:dateTime values. Each defaults
        ''' to Date.MinValue when absent.
        ''' </summary>
        Private dET_ORD_FECField As Date
        
        Private dET_ORD_HORARIOField As Date
        
        Private dET_ORD_TARIFAField As String
        
        ''' <summary>
        ''' A Long with no fractional part. Under Option Strict Off, assigning a Double rounds to
        ''' the nearest even whole number, so 2.5 becomes 2 and 3.5 becomes 4. The DET_ORD_TARIFA
        ''' string beside it is not checked against this value.
        ''' </summary>
        Private dET_ORD_VALORField As Long
        
        ''' <summary>
        ''' Long that defaults to 0 when missing. No range is enforced.
        ''' </summary>
        Private dET_ORD_UBICACIONField As Long
        
        ''' <summary>
        ''' A String, matching DETALLE_PARRILLA.DET_PARRID_CANAL, so values can be copied from that
        ''' class without conversion. Copying into the Integer CLASIFICACION.DET_PARRID_CANAL,
        ''' however, needs a numeric parse.
        ''' </summary>
        Private dET_PARRID_CANALField As String
        
        '''<remarks/>
        Public Property ORDID() As Long
            Get
                Return Me.oRDIDField
            End Get
            Set
                Me.oRDIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property tema() As Tema
            Get
                Return Me.temaField
            End Get
            Set
                Me.temaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORD_NRO() As String
            Get
                Return Me.oRD_NROField
            End Get
            Set
                Me.oRD_NROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property programa() As Programa
            Get
                Return Me.programaField
            End Get
            Set
                Me.programaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_ORDIDAGM() As String
            Get
                Return Me.dET_ORDIDAGMField
            End Get
            Set
                Me.dET_ORDIDAGMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_ORD_FEC() As Date
            Get
                Return Me.dET_ORD_FECField
            End Get
            Set
                Me.dET_ORD_FECField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_ORD_HORARIO() As Date
            Get
                Return Me.dET_ORD_HORARIOField
            End Get
            Set
                Me.dET_ORD_HORARIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_ORD_TARIFA() As String
            Get
                Return Me.dET_ORD_TARIFAField
            End Get
            Set
                Me.dET_ORD_TARIFAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_ORD_VALOR() As Long
            Get
                Return Me.dET_ORD_VALORField
            End Get
            Set
                Me.dET_ORD_VALORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_ORD_UBICACION() As Long
            Get
                Return Me.dET_ORD_UBICACIONField
            End Get
            Set
                Me.dET_ORD_UBICACIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DET_PARRID_CANAL() As String
            Get
                Return Me.dET_PARRID_CANALField
            End Get
            Set
                Me.dET_PARRID_CANALField = value
            End Set
        End Property
    End Class
End Namespace
