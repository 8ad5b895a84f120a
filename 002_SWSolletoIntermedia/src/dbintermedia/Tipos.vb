' Declares XML-serializable data classes that carry orders, themes, program grids, clients,
' agencies, queries and results. Each class only stores values in private fields behind read-write
' properties, with no checks, defaults or logic. Data nests by reference: Respuesta_Orden holds
' orden items. Each orden points to an Agencia, a cliente and DetalleOrden lines, and each line
' points to a Programa and a Tema, which in turn points to its own Agencia and cliente.
' Respuesta_Parrilla holds PARRILLA grids whose DETALLE_PARRILLA rows carry CLASIFICACION entries
' and a Programa, and no type refers back to a container, so walking or serializing any graph
' built from these types ends. There is no shared state and no required call order, and Option
' Strict Off lets a caller assign across mismatched types, with the conversion checked only at run
' time.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dbintermedia

    ''' <summary>
    ''' Every class in this file repeats this attribute block. Serializable lets binary formatters
    ''' copy the private fields by name, so renaming a field breaks reading data saved before the
    ''' rename. DebuggerStepThrough makes the debugger step over these accessors, and
    ''' DesignerCategory "code" keeps the IDE from opening the file in a designer. XmlType puts the
    ''' type in a fixed XML namespace that a reader must match. The XmlSerializer writes one element
    ''' per public property, in declaration order, named exactly as the property is spelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class orden

        ''' <summary>
        ''' Reference members such as this one start as Nothing. The XmlSerializer then leaves the
        ''' element out, and reading a message that lacks it leaves the property Nothing, so
        ''' consumers must check before reaching into the Agencia.
        ''' </summary>
        Private agenciaField As Agencia

        ''' <summary>
        ''' AGNM_RUT is a separate string beside the Agencia reference, and nothing here keeps it
        ''' equal to Agencia.AGN_RUT, so the two can differ within one order.
        ''' </summary>
        Private aGNM_RUTField As String

        Private clienteField As cliente

        ''' <summary>
        ''' COMPANIA is an Integer, so it is always serialized, as 0 when never set, and a receiver
        ''' cannot tell an unset company from company 0. The same holds for every Integer, Long and
        ''' Date member in this file, because none of them has a matching Specified flag.
        ''' </summary>
        Private cOMPANIAField As Integer

        Private cONTROL_ESTADOField As String

        ''' <summary>
        ''' Being an array, this is written as a Detalles element that wraps one DetalleOrden
        ''' element per item. Nothing omits the wrapper, while an empty array writes an empty one.
        ''' Reading back gives Nothing or a zero-length array in those two cases, so loops over
        ''' Detalles need a Nothing check.
        ''' </summary>
        Private detallesField() As DetalleOrden

        Private eXPLICACIONField As String

        Private mOTIVO_ARField As String

        Private oRD_AGNM_RESPField As String

        Private oRD_AGNM_USRField As String

        Private oRD_CAMPANAField As String

        Private oRD_CANALField As String

        Private oRD_CLIENTEField As String

        Private oRD_CONTRATOField As String

        Private oRD_EJEC_CANALField As String

        Private oRD_ESTADOField As String

        ''' <summary>
        ''' The order date is free text, unlike DetalleOrden.DET_ORD_FEC, which is a Date. No format
        ''' is enforced here, so a caller that needs a real date must parse it and choose the format
        ''' itself.
        ''' </summary>
        Private oRD_FECField As String

        Private oRD_GRUPO_OBJETIVOField As String

        Private oRD_MEDIOField As String

        ''' <summary>
        ''' ORD_NRO also appears on each DetalleOrden, and ORDENID pairs with DetalleOrden.ORDID.
        ''' Setting one never updates the other, so a caller that adds lines must copy the number
        ''' and id onto each line if the receiver relies on them.
        ''' </summary>
        Private oRD_NROField As String

        Private oRD_NRO_ARField As String

        Private oRD_OBSERVACIONESField As String

        Private oRD_PARR_ZONAField As String

        Private oRD_PERIODOField As String

        Private oRD_PRESUPUESTOField As String

        Private oRD_PRODUCTOField As String

        Private oRD_SOPORTEField As String

        ''' <summary>
        ''' ORD_TIPO_PUBLICIDAD is the only ORD_ member that is an Integer; the rest are strings.
        ''' Under Option Strict Off a caller may assign the string "3" and get 3, while "X" throws
        ''' InvalidCastException at run time.
        ''' </summary>
        Private oRD_TIPO_PUBLICIDADField As Integer

        ''' <summary>
        ''' ORDENID and DetalleOrden.ORDID are both Long, so copying between them needs no
        ''' conversion and cannot overflow. Both read 0 when never set.
        ''' </summary>
        Private oRDENIDField As Long

        Public Property Agencia() As Agencia
            Get
                Return Me.agenciaField
            End Get
            Set
                Me.agenciaField = value
            End Set
        End Property

        Public Property AGNM_RUT() As String
            Get
                Return Me.aGNM_RUTField
            End Get
            Set
                Me.aGNM_RUTField = value
            End Set
        End Property

        ''' <summary>
        ''' The property is spelled Cliente while its type is spelled cliente, so the XML element is
        ''' named Cliente and the XML type is named cliente. Both spellings are part of what a
        ''' reader must match.
        ''' </summary>
        Public Property Cliente() As cliente
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property

        Public Property COMPANIA() As Integer
            Get
                Return Me.cOMPANIAField
            End Get
            Set
                Me.cOMPANIAField = value
            End Set
        End Property

        Public Property CONTROL_ESTADO() As String
            Get
                Return Me.cONTROL_ESTADOField
            End Get
            Set
                Me.cONTROL_ESTADOField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter hands back the stored array itself rather than a copy. Replacing an element
        ''' through it therefore changes this orden for every holder of the same instance.
        ''' </summary>
        Public Property Detalles() As DetalleOrden()
            Get
                Return Me.detallesField
            End Get
            Set
                Me.detallesField = value
            End Set
        End Property

        Public Property EXPLICACION() As String
            Get
                Return Me.eXPLICACIONField
            End Get
            Set
                Me.eXPLICACIONField = value
            End Set
        End Property

        Public Property MOTIVO_AR() As String
            Get
                Return Me.mOTIVO_ARField
            End Get
            Set
                Me.mOTIVO_ARField = value
            End Set
        End Property

        Public Property ORD_AGNM_RESP() As String
            Get
                Return Me.oRD_AGNM_RESPField
            End Get
            Set
                Me.oRD_AGNM_RESPField = value
            End Set
        End Property

        Public Property ORD_AGNM_USR() As String
            Get
                Return Me.oRD_AGNM_USRField
            End Get
            Set
                Me.oRD_AGNM_USRField = value
            End Set
        End Property

        Public Property ORD_CAMPANA() As String
            Get
                Return Me.oRD_CAMPANAField
            End Get
            Set
                Me.oRD_CAMPANAField = value
            End Set
        End Property

        Public Property ORD_CANAL() As String
            Get
                Return Me.oRD_CANALField
            End Get
            Set
                Me.oRD_CANALField = value
            End Set
        End Property

        Public Property ORD_CLIENTE() As String
            Get
                Return Me.oRD_CLIENTEField
            End Get
            Set
                Me.oRD_CLIENTEField = value
            End Set
        End Property

        Public Property ORD_CONTRATO() As String
            Get
                Return Me.oRD_CONTRATOField
            End Get
            Set
                Me.oRD_CONTRATOField = value
            End Set
        End Property

        Public Property ORD_EJEC_CANAL() As String
            Get
                Return Me.oRD_EJEC_CANALField
            End Get
            Set
                Me.oRD_EJEC_CANALField = value
            End Set
        End Property

        Public Property ORD_ESTADO() As String
            Get
                Return Me.oRD_ESTADOField
            End Get
            Set
                Me.oRD_ESTADOField = value
            End Set
        End Property

        Public Property ORD_FEC() As String
            Get
                Return Me.oRD_FECField
            End Get
            Set
                Me.oRD_FECField = value
            End Set
        End Property

        Public Property ORD_GRUPO_OBJETIVO() As String
            Get
                Return Me.oRD_GRUPO_OBJETIVOField
            End Get
            Set
                Me.oRD_GRUPO_OBJETIVOField = value
            End Set
        End Property

        Public Property ORD_MEDIO() As String
            Get
                Return Me.oRD_MEDIOField
            End Get
            Set
                Me.oRD_MEDIOField = value
            End Set
        End Property

        Public Property ORD_NRO() As String
            Get
                Return Me.oRD_NROField
            End Get
            Set
                Me.oRD_NROField = value
            End Set
        End Property

        Public Property ORD_NRO_AR() As String
            Get
                Return Me.oRD_NRO_ARField
            End Get
            Set
                Me.oRD_NRO_ARField = value
            End Set
        End Property

        Public Property ORD_OBSERVACIONES() As String
            Get
                Return Me.oRD_OBSERVACIONESField
            End Get
            Set
                Me.oRD_OBSERVACIONESField = value
            End Set
        End Property

        Public Property ORD_PARR_ZONA() As String
            Get
                Return Me.oRD_PARR_ZONAField
            End Get
            Set
                Me.oRD_PARR_ZONAField = value
            End Set
        End Property

        Public Property ORD_PERIODO() As String
            Get
                Return Me.oRD_PERIODOField
            End Get
            Set
                Me.oRD_PERIODOField = value
            End Set
        End Property

        Public Property ORD_PRESUPUESTO() As String
            Get
                Return Me.oRD_PRESUPUESTOField
            End Get
            Set
                Me.oRD_PRESUPUESTOField = value
            End Set
        End Property

        Public Property ORD_PRODUCTO() As String
            Get
                Return Me.oRD_PRODUCTOField
            End Get
            Set
                Me.oRD_PRODUCTOField = value
            End Set
        End Property

        Public Property ORD_SOPORTE() As String
            Get
                Return Me.oRD_SOPORTEField
            End Get
            Set
                Me.oRD_SOPORTEField = value
            End Set
        End Property

        Public Property ORD_TIPO_PUBLICIDAD() As Integer
            Get
                Return Me.oRD_TIPO_PUBLICIDADField
            End Get
            Set
                Me.oRD_TIPO_PUBLICIDADField = value
            End Set
        End Property

        Public Property ORDENID() As Long
            Get
                Return Me.oRDENIDField
            End Get
            Set
                Me.oRDENIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Agencia is a leaf type that holds only strings and a Long, so one instance can be referenced
    ''' by an orden and by a Tema. The XmlSerializer does not track references, so a shared instance
    ''' is written out in full under each parent and read back as separate objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Agencia

        Private aGN_NOMBREField As String

        Private aGN_RUTField As String

        Private aGNIDField As Long

        Private cODIGOMEGATIMEField As String

        Public Property AGN_NOMBRE() As String
            Get
                Return Me.aGN_NOMBREField
            End Get
            Set
                Me.aGN_NOMBREField = value
            End Set
        End Property

        Public Property AGN_RUT() As String
            Get
                Return Me.aGN_RUTField
            End Get
            Set
                Me.aGN_RUTField = value
            End Set
        End Property

        Public Property AGNID() As Long
            Get
                Return Me.aGNIDField
            End Get
            Set
                Me.aGNIDField = value
            End Set
        End Property

        ''' <summary>
        ''' CODIGOMEGATIME is independent of Tema.TMA_COD_MEGATIME and of the PRG_CODMEGATIME
        ''' members on DETALLE_PARRILLA and Programa. None of these is filled from another anywhere
        ''' in this file.
        ''' </summary>
        Public Property CODIGOMEGATIME() As String
            Get
                Return Me.cODIGOMEGATIMEField
            End Get
            Set
                Me.cODIGOMEGATIMEField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Respuesta_tema only wraps a Tema array, so that one reply can carry many themes under a
    ''' single root.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Respuesta_tema

        Private temasField() As Tema

        ''' <summary>
        ''' As with every array property here, a reader gets Nothing when the Temas element is
        ''' missing and a zero-length array when it is present but empty.
        ''' </summary>
        Public Property Temas() As Tema()
            Get
                Return Me.temasField
            End Get
            Set
                Me.temasField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Tema repeats the Agencia, AGNM_RUT, Cliente, COMPANIA and CONTROL_ESTADO members of orden
    ''' but stands on its own. A DetalleOrden can therefore point to a Tema whose values differ from
    ''' its parent orden, because no code here compares them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Tema

        Private agenciaField As Agencia

        Private aGNM_RUTField As String

        Private clienteField As cliente

        Private cODIGO_MATERIALField As String

        Private cOMPANIAField As Integer

        Private cONTROL_ESTADOField As String

        Private eQUIVALENCIAField As String

        ''' <summary>
        ''' IDTEMA is an Integer, while orden.ORDENID and Agencia.AGNID are Long, so a theme id
        ''' above 2,147,483,647 cannot be stored. Assigning a Long such as 3,000,000,000 under
        ''' Option Strict Off throws OverflowException.
        ''' </summary>
        Private iDTEMAField As Integer

        Private tMA_CALIDADField As String

        Private tMA_CAMPANAField As String

        Private tMA_COD_AG_CREATIVAField As String

        Private tMA_COD_AG_MEDIOSField As String

        Private tMA_COD_MEGATIMEField As String

        Private tMA_COOPERADOField As Integer

        ''' <summary>
        ''' TMA_DURACION is a whole number, and no unit is given here. A fractional value assigned
        ''' under Option Strict Off is rounded to the nearest even integer, so 30.5 becomes 30 and
        ''' 31.5 becomes 32.
        ''' </summary>
        Private tMA_DURACIONField As Integer

        Private tMA_ESTADOField As String

        Private tMA_FEC_DESDEField As String

        Private tMA_GLOSAField As String

        Private tMA_MARCAField As String

        Private tMA_OBSField As String

        Private tMA_PRODUCTOField As String

        Private tMA_RUBROField As String

        Public Property Agencia() As Agencia
            Get
                Return Me.agenciaField
            End Get
            Set
                Me.agenciaField = value
            End Set
        End Property

        Public Property AGNM_RUT() As String
            Get
                Return Me.aGNM_RUTField
            End Get
            Set
                Me.aGNM_RUTField = value
            End Set
        End Property

        Public Property Cliente() As cliente
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property

        Public Property CODIGO_MATERIAL() As String
            Get
                Return Me.cODIGO_MATERIALField
            End Get
            Set
                Me.cODIGO_MATERIALField = value
            End Set
        End Property

        Public Property COMPANIA() As Integer
            Get
                Return Me.cOMPANIAField
            End Get
            Set
                Me.cOMPANIAField = value
            End Set
        End Property

        Public Property CONTROL_ESTADO() As String
            Get
                Return Me.cONTROL_ESTADOField
            End Get
            Set
                Me.cONTROL_ESTADOField = value
            End Set
        End Property

        Public Property EQUIVALENCIA() As String
            Get
                Return Me.eQUIVALENCIAField
            End Get
            Set
                Me.eQUIVALENCIAField = value
            End Set
        End Property

        Public Property IDTEMA() As Integer
            Get
                Return Me.iDTEMAField
            End Get
            Set
                Me.iDTEMAField = value
            End Set
        End Property

        Public Property TMA_CALIDAD() As String
            Get
                Return Me.tMA_CALIDADField
            End Get
            Set
                Me.tMA_CALIDADField = value
            End Set
        End Property

        Public Property TMA_CAMPANA() As String
            Get
                Return Me.tMA_CAMPANAField
            End Get
            Set
                Me.tMA_CAMPANAField = value
            End Set
        End Property

        Public Property TMA_COD_AG_CREATIVA() As String
            Get
                Return Me.tMA_COD_AG_CREATIVAField
            End Get
            Set
                Me.tMA_COD_AG_CREATIVAField = value
            End Set
        End Property

        Public Property TMA_COD_AG_MEDIOS() As String
            Get
                Return Me.tMA_COD_AG_MEDIOSField
            End Get
            Set
                Me.tMA_COD_AG_MEDIOSField = value
            End Set
        End Property

        Public Property TMA_COD_MEGATIME() As String
            Get
                Return Me.tMA_COD_MEGATIMEField
            End Get
            Set
                Me.tMA_COD_MEGATIMEField = value
            End Set
        End Property

        ''' <summary>
        ''' TMA_COOPERADO is an Integer rather than a Boolean, so any whole number is accepted.
        ''' Assigning True under Option Strict Off stores -1, because that is how VB converts True.
        ''' </summary>
        Public Property TMA_COOPERADO() As Integer
            Get
                Return Me.tMA_COOPERADOField
            End Get
            Set
                Me.tMA_COOPERADOField = value
            End Set
        End Property

        Public Property TMA_DURACION() As Integer
            Get
                Return Me.tMA_DURACIONField
            End Get
            Set
                Me.tMA_DURACIONField = value
            End Set
        End Property

        Public Property TMA_ESTADO() As String
            Get
                Return Me.tMA_ESTADOField
            End Get
            Set
                Me.tMA_ESTADOField = value
            End Set
        End Property

        ''' <summary>
        ''' TMA_FEC_DESDE is text, unlike the Date members of PARRILLA. An empty XML element reads
        ''' back as an empty string, while a missing element leaves Nothing.
        ''' </summary>
        Public Property TMA_FEC_DESDE() As String
            Get
                Return Me.tMA_FEC_DESDEField
            End Get
            Set
                Me.tMA_FEC_DESDEField = value
            End Set
        End Property

        Public Property TMA_GLOSA() As String
            Get
                Return Me.tMA_GLOSAField
            End Get
            Set
                Me.tMA_GLOSAField = value
            End Set
        End Property

        Public Property TMA_MARCA() As String
            Get
                Return Me.tMA_MARCAField
            End Get
            Set
                Me.tMA_MARCAField = value
            End Set
        End Property

        Public Property TMA_OBS() As String
            Get
                Return Me.tMA_OBSField
            End Get
            Set
                Me.tMA_OBSField = value
            End Set
        End Property

        Public Property TMA_PRODUCTO() As String
            Get
                Return Me.tMA_PRODUCTOField
            End Get
            Set
                Me.tMA_PRODUCTOField = value
            End Set
        End Property

        Public Property TMA_RUBRO() As String
            Get
                Return Me.tMA_RUBROField
            End Get
            Set
                Me.tMA_RUBROField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' cliente has its own COMPANIA and EQUIVALENCIA, whose names match members of orden and Tema
    ''' but whose values are stored separately. An orden with COMPANIA 2 may carry a cliente with
    ''' COMPANIA 5 unless the caller keeps them aligned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class cliente

        Private cLT_RAZON_SOCIALField As String

        Private cLT_RUTField As String

        Private cOMPANIAField As Integer

        Private eQUIVALENCIAField As String

        Public Property CLT_RAZON_SOCIAL() As String
            Get
                Return Me.cLT_RAZON_SOCIALField
            End Get
            Set
                Me.cLT_RAZON_SOCIALField = value
            End Set
        End Property

        Public Property CLT_RUT() As String
            Get
                Return Me.cLT_RUTField
            End Get
            Set
                Me.cLT_RUTField = value
            End Set
        End Property

        Public Property COMPANIA() As Integer
            Get
                Return Me.cOMPANIAField
            End Get
            Set
                Me.cOMPANIAField = value
            End Set
        End Property

        Public Property EQUIVALENCIA() As String
            Get
                Return Me.eQUIVALENCIAField
            End Get
            Set
                Me.eQUIVALENCIAField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Respuesta_Parrilla wraps the PARRILLA grids of one reply under a single root element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Respuesta_Parrilla

        Private parrillasField() As PARRILLA

        ''' <summary>
        ''' The property name parrillas is all lower case, unlike Temas and Ordenes on the other
        ''' wrappers. The XML element follows that spelling exactly, so renaming it to Parrillas
        ''' would change the element name that readers must match.
        ''' </summary>
        Public Property parrillas() As PARRILLA()
            Get
                Return Me.parrillasField
            End Get
            Set
                Me.parrillasField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' PARRILLA holds each bound of its range twice: PARR_FEC_DESDE and PARR_FEC_HASTA as Date, and
    ''' STRPARR_FEC_DESDE and STRPARR_FEC_HASTA as String. Setting one form never fills the other,
    ''' so a sender must set both forms if the receiver may read either one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PARRILLA

        Private det_parrillaField() As DETALLE_PARRILLA

        Private pARR_CANALField As String

        Private pARR_COMENTARIOSField As String

        Private pARR_CONTACTOSField As String

        Private pARR_ESTADOField As String

        ''' <summary>
        ''' A Date member that is never set is serialized as DateTime.MinValue, 0001-01-01T00:00:00.
        ''' A grid that only has its string dates filled still sends that value here.
        ''' </summary>
        Private pARR_FEC_DESDEField As Date

        ''' <summary>
        ''' Nothing here checks that PARR_FEC_HASTA is on or after PARR_FEC_DESDE, so a reversed
        ''' range passes through unchanged.
        ''' </summary>
        Private pARR_FEC_HASTAField As Date

        Private pARR_PERIODOField As String

        Private pARR_ZONAField As String

        ''' <summary>
        ''' PARRID is a Long here but an Integer on DETALLE_PARRILLA. Copying a grid id such as
        ''' 3,000,000,000 onto its rows under Option Strict Off throws OverflowException, because
        ''' that value exceeds 2,147,483,647.
        ''' </summary>
        Private pARRIDField As Long

        ''' <summary>
        ''' PARRID_AGM and PARRID_CANAL are strings kept apart from the numeric PARRID. Each row has
        ''' similar DET_PARRID_AGM and DET_PARRID_CANAL strings, and no code here ties a row's
        ''' values to its grid's.
        ''' </summary>
        Private pARRID_AGMField As String

        Private pARRID_CANALField As String

        Private sTRPARR_FEC_DESDEField As String

        Private sTRPARR_FEC_HASTAField As String

        ''' <summary>
        ''' The rows are written as a Det_parrilla element that wraps one DETALLE_PARRILLA element
        ''' per row. They keep exactly the order in which they are stored, with no sorting by date
        ''' or hour.
        ''' </summary>
        Public Property Det_parrilla() As DETALLE_PARRILLA()
            Get
                Return Me.det_parrillaField
            End Get
            Set
                Me.det_parrillaField = value
            End Set
        End Property

        Public Property PARR_CANAL() As String
            Get
                Return Me.pARR_CANALField
            End Get
            Set
                Me.pARR_CANALField = value
            End Set
        End Property

        Public Property PARR_COMENTARIOS() As String
            Get
                Return Me.pARR_COMENTARIOSField
            End Get
            Set
                Me.pARR_COMENTARIOSField = value
            End Set
        End Property

        Public Property PARR_CONTACTOS() As String
            Get
                Return Me.pARR_CONTACTOSField
            End Get
            Set
                Me.pARR_CONTACTOSField = value
            End Set
        End Property

        Public Property PARR_ESTADO() As String
            Get
                Return Me.pARR_ESTADOField
            End Get
            Set
                Me.pARR_ESTADOField = value
            End Set
        End Property

        Public Property PARR_FEC_DESDE() As Date
            Get
                Return Me.pARR_FEC_DESDEField
            End Get
            Set
                Me.pARR_FEC_DESDEField = value
            End Set
        End Property

        Public Property PARR_FEC_HASTA() As Date
            Get
                Return Me.pARR_FEC_HASTAField
            End Get
            Set
                Me.pARR_FEC_HASTAField = value
            End Set
        End Property

        Public Property PARR_PERIODO() As String
            Get
                Return Me.pARR_PERIODOField
            End Get
            Set
                Me.pARR_PERIODOField = value
            End Set
        End Property

        Public Property PARR_ZONA() As String
            Get
                Return Me.pARR_ZONAField
            End Get
            Set
                Me.pARR_ZONAField = value
            End Set
        End Property

        Public Property PARRID() As Long
            Get
                Return Me.pARRIDField
            End Get
            Set
                Me.pARRIDField = value
            End Set
        End Property

        Public Property PARRID_AGM() As String
            Get
                Return Me.pARRID_AGMField
            End Get
            Set
                Me.pARRID_AGMField = value
            End Set
        End Property

        Public Property PARRID_CANAL() As String
            Get
                Return Me.pARRID_CANALField
            End Get
            Set
                Me.pARRID_CANALField = value
            End Set
        End Property

        Public Property STRPARR_FEC_DESDE() As String
            Get
                Return Me.sTRPARR_FEC_DESDEField
            End Get
            Set
                Me.sTRPARR_FEC_DESDEField = value
            End Set
        End Property

        Public Property STRPARR_FEC_HASTA() As String
            Get
                Return Me.sTRPARR_FEC_HASTAField
            End Get
            Set
                Me.sTRPARR_FEC_HASTAField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' DETALLE_PARRILLA is one row of a grid. It carries a date and start and end times both as
    ''' Date and as STRDET_ strings, plus its CLASIFICACION entries and a Programa. As on PARRILLA,
    ''' the Date and String forms are stored separately and must each be set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class DETALLE_PARRILLA

        Private dET_PARR_BLOQUE_HORARIOField As String

        Private dET_PARR_DIA_SEMANAField As String

        Private dET_PARR_FECField As Date

        ''' <summary>
        ''' The start and end times are Date values, so the XmlSerializer writes a full date and
        ''' time for each. A time built from a VB literal such as #8:30 AM# carries the date
        ''' 0001-01-01 and is written as 0001-01-01T08:30:00. Nothing requires HORA_FIN to fall
        ''' after HORA_INI.
        ''' </summary>
        Private dET_PARR_HORA_FINField As Date

        Private dET_PARR_HORA_INIField As Date

        Private dET_PARRIDField As Integer

        Private dET_PARRID_AGMField As String

        ''' <summary>
        ''' DET_PARRID_CANAL is a String here but an Integer on CLASIFICACION. Copying it across
        ''' converts the text at run time: "15" becomes 15, while "" or "A15" throws
        ''' InvalidCastException.
        ''' </summary>
        Private dET_PARRID_CANALField As String

        ''' <summary>
        ''' This row-level PARRID is an Integer, narrower than the Long PARRID on PARRILLA (see the
        ''' overflow case there). It is filled only when the caller sets it.
        ''' </summary>
        Private pARRIDField As Integer

        ''' <summary>
        ''' Each row holds its own CLASIFICACION array, which behaves like the other arrays here
        ''' when it is Nothing or empty. Each entry repeats the row's DET_PARRID, but nothing here
        ''' fills that in automatically.
        ''' </summary>
        Private pRG_CLASIFICACIONField() As CLASIFICACION

        ''' <summary>
        ''' The row's PRG_CODMEGATIME duplicates Programa.PRG_CODMEGATIME. The two values may
        ''' differ, and the row's copy is still sent when Programa is Nothing.
        ''' </summary>
        Private pRG_CODMEGATIMEField As String

        Private programaField As Programa

        Private sTRDET_PARR_FECField As String

        Private sTRDET_PARR_HORA_FINField As String

        Private sTRDET_PARR_HORA_INIField As String

        Public Property DET_PARR_BLOQUE_HORARIO() As String
            Get
                Return Me.dET_PARR_BLOQUE_HORARIOField
            End Get
            Set
                Me.dET_PARR_BLOQUE_HORARIOField = value
            End Set
        End Property

        Public Property DET_PARR_DIA_SEMANA() As String
            Get
                Return Me.dET_PARR_DIA_SEMANAField
            End Get
            Set
                Me.dET_PARR_DIA_SEMANAField = value
            End Set
        End Property

        Public Property DET_PARR_FEC() As Date
            Get
                Return Me.dET_PARR_FECField
            End Get
            Set
                Me.dET_PARR_FECField = value
            End Set
        End Property

        Public Property DET_PARR_HORA_FIN() As Date
            Get
                Return Me.dET_PARR_HORA_FINField
            End Get
            Set
                Me.dET_PARR_HORA_FINField = value
            End Set
        End Property

        Public Property DET_PARR_HORA_INI() As Date
            Get
                Return Me.dET_PARR_HORA_INIField
            End Get
            Set
                Me.dET_PARR_HORA_INIField = value
            End Set
        End Property

        Public Property DET_PARRID() As Integer
            Get
                Return Me.dET_PARRIDField
            End Get
            Set
                Me.dET_PARRIDField = value
            End Set
        End Property

        Public Property DET_PARRID_AGM() As String
            Get
                Return Me.dET_PARRID_AGMField
            End Get
            Set
                Me.dET_PARRID_AGMField = value
            End Set
        End Property

        Public Property DET_PARRID_CANAL() As String
            Get
                Return Me.dET_PARRID_CANALField
            End Get
            Set
                Me.dET_PARRID_CANALField = value
            End Set
        End Property

        Public Property PARRID() As Integer
            Get
                Return Me.pARRIDField
            End Get
            Set
                Me.pARRIDField = value
            End Set
        End Property

        Public Property PRG_CLASIFICACION() As CLASIFICACION()
            Get
                Return Me.pRG_CLASIFICACIONField
            End Get
            Set
                Me.pRG_CLASIFICACIONField = value
            End Set
        End Property

        Public Property PRG_CODMEGATIME() As String
            Get
                Return Me.pRG_CODMEGATIMEField
            End Get
            Set
                Me.pRG_CODMEGATIMEField = value
            End Set
        End Property

        Public Property Programa() As Programa
            Get
                Return Me.programaField
            End Get
            Set
                Me.programaField = value
            End Set
        End Property

        Public Property STRDET_PARR_FEC() As String
            Get
                Return Me.sTRDET_PARR_FECField
            End Get
            Set
                Me.sTRDET_PARR_FECField = value
            End Set
        End Property

        Public Property STRDET_PARR_HORA_FIN() As String
            Get
                Return Me.sTRDET_PARR_HORA_FINField
            End Get
            Set
                Me.sTRDET_PARR_HORA_FINField = value
            End Set
        End Property

        Public Property STRDET_PARR_HORA_INI() As String
            Get
                Return Me.sTRDET_PARR_HORA_INIField
            End Get
            Set
                Me.sTRDET_PARR_HORA_INIField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' CLASIFICACION is a leaf type: its numeric members are Integer except CLA_VALOR_BASE, which
    ''' is a Long, and CLA_TARIFA is text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLASIFICACION

        Private cLA_CANALField As Integer

        Private cLA_IDField As Integer

        Private cLA_ID_CANALField As Integer

        Private cLA_TARIFAField As String

        ''' <summary>
        ''' CLA_VALOR_BASE is a whole-number Long, so a fractional amount assigned under Option
        ''' Strict Off is rounded to the nearest even integer: 1500.5 becomes 1500, and 1501.5
        ''' becomes 1502.
        ''' </summary>
        Private cLA_VALOR_BASEField As Long

        Private dET_PARRIDField As Integer

        ''' <summary>
        ''' Because this is an Integer, an XML value that is not a valid whole number makes
        ''' deserialization of the whole message fail, not just this one entry.
        ''' </summary>
        Private dET_PARRID_CANALField As Integer

        Public Property CLA_CANAL() As Integer
            Get
                Return Me.cLA_CANALField
            End Get
            Set
                Me.cLA_CANALField = value
            End Set
        End Property

        Public Property CLA_ID() As Integer
            Get
                Return Me.cLA_IDField
            End Get
            Set
                Me.cLA_IDField = value
            End Set
        End Property

        Public Property CLA_ID_CANAL() As Integer
            Get
                Return Me.cLA_ID_CANALField
            End Get
            Set
                Me.cLA_ID_CANALField = value
            End Set
        End Property

        Public Property CLA_TARIFA() As String
            Get
                Return Me.cLA_TARIFAField
            End Get
            Set
                Me.cLA_TARIFAField = value
            End Set
        End Property

        Public Property CLA_VALOR_BASE() As Long
            Get
                Return Me.cLA_VALOR_BASEField
            End Get
            Set
                Me.cLA_VALOR_BASEField = value
            End Set
        End Property

        Public Property DET_PARRID() As Integer
            Get
                Return Me.dET_PARRIDField
            End Get
            Set
                Me.dET_PARRIDField = value
            End Set
        End Property

        Public Property DET_PARRID_CANAL() As Integer
            Get
                Return Me.dET_PARRID_CANALField
            End Get
            Set
                Me.dET_PARRID_CANALField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Programa is a leaf type that is referenced by both DETALLE_PARRILLA and DetalleOrden. Every
    ''' member is a string except DET_PARRID, so any text is accepted unchecked.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Programa

        Private cANALField As String

        ''' <summary>
        ''' DET_PARRID links back to a grid row by number only. Nothing fills it from the
        ''' DETALLE_PARRILLA that holds this Programa, so it reads 0 unless the caller sets it.
        ''' </summary>
        Private dET_PARRIDField As Integer

        Private pRG_CODMEGATIMEField As String

        Private pRG_COMENTARIOSField As String

        Private pRG_FONDOField As String

        Private pRG_GENEROField As String

        Private pRG_IDCANALField As String

        Private pRG_LOGOField As String

        Private pRG_NOMBREField As String

        Private pRG_PADREField As String

        Private pRG_SUBGENEROField As String

        Private pRG_TITULOField As String

        Public Property CANAL() As String
            Get
                Return Me.cANALField
            End Get
            Set
                Me.cANALField = value
            End Set
        End Property

        Public Property DET_PARRID() As Integer
            Get
                Return Me.dET_PARRIDField
            End Get
            Set
                Me.dET_PARRIDField = value
            End Set
        End Property

        Public Property PRG_CODMEGATIME() As String
            Get
                Return Me.pRG_CODMEGATIMEField
            End Get
            Set
                Me.pRG_CODMEGATIMEField = value
            End Set
        End Property

        Public Property PRG_COMENTARIOS() As String
            Get
                Return Me.pRG_COMENTARIOSField
            End Get
            Set
                Me.pRG_COMENTARIOSField = value
            End Set
        End Property

        Public Property PRG_FONDO() As String
            Get
                Return Me.pRG_FONDOField
            End Get
            Set
                Me.pRG_FONDOField = value
            End Set
        End Property

        Public Property PRG_GENERO() As String
            Get
                Return Me.pRG_GENEROField
            End Get
            Set
                Me.pRG_GENEROField = value
            End Set
        End Property

        Public Property PRG_IDCANAL() As String
            Get
                Return Me.pRG_IDCANALField
            End Get
            Set
                Me.pRG_IDCANALField = value
            End Set
        End Property

        Public Property PRG_LOGO() As String
            Get
                Return Me.pRG_LOGOField
            End Get
            Set
                Me.pRG_LOGOField = value
            End Set
        End Property

        Public Property PRG_NOMBRE() As String
            Get
                Return Me.pRG_NOMBREField
            End Get
            Set
                Me.pRG_NOMBREField = value
            End Set
        End Property

        Public Property PRG_PADRE() As String
            Get
                Return Me.pRG_PADREField
            End Get
            Set
                Me.pRG_PADREField = value
            End Set
        End Property

        Public Property PRG_SUBGENERO() As String
            Get
                Return Me.pRG_SUBGENEROField
            End Get
            Set
                Me.pRG_SUBGENEROField = value
            End Set
        End Property

        Public Property PRG_TITULO() As String
            Get
                Return Me.pRG_TITULOField
            End Get
            Set
                Me.pRG_TITULOField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Respuesta_Orden wraps the orden array under one root. Through orden it reaches DetalleOrden,
    ''' then Tema, then Agencia, so one reply nests four levels below this root.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Respuesta_Orden

        Private ordenesField() As orden

        Public Property Ordenes() As orden()
            Get
                Return Me.ordenesField
            End Get
            Set
                Me.ordenesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Consulta carries only IDCOMPANIA. Because that is an Integer, it is always serialized, so an
    ''' unset query sends 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Consulta

        Private iDCOMPANIAField As Integer

        Public Property IDCOMPANIA() As Integer
            Get
                Return Me.iDCOMPANIAField
            End Get
            Set
                Me.iDCOMPANIAField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Resultado pairs an Integer Estado with DESCRIPCION text and a Long ID. No status codes are
    ''' defined here, so the meaning of each Estado value is fixed by whatever code fills it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Resultado

        Private dESCRIPCIONField As String

        Private estadoField As Integer

        Private idField As Long

        Public Property DESCRIPCION() As String
            Get
                Return Me.dESCRIPCIONField
            End Get
            Set
                Me.dESCRIPCIONField = value
            End Set
        End Property

        Public Property Estado() As Integer
            Get
                Return Me.estadoField
            End Get
            Set
                Me.estadoField = value
            End Set
        End Property

        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' DetalleOrden is one line of an orden. It pairs a date and a time with a rate, a position and
    ''' a value, and points to the Programa and Tema it concerns. Either reference may be Nothing,
    ''' in which case its element is left out of the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5483"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class DetalleOrden

        Private dET_ORD_FECField As Date

        ''' <summary>
        ''' DET_ORD_HORARIO is a Date like DET_ORD_FEC, so each line holds its date and its time as
        ''' two separate full date-time values. Nothing here requires their date parts to agree.
        ''' </summary>
        Private dET_ORD_HORARIOField As Date

        Private dET_ORD_TARIFAField As String

        ''' <summary>
        ''' DET_ORD_UBICACION and DET_ORD_VALOR are Long, while DET_ORD_TARIFA is text. A total such
        ''' as 2,000,000,000 + 500,000,000 fits in a Long, but it would overflow an Integer.
        ''' </summary>
        Private dET_ORD_UBICACIONField As Long

        Private dET_ORD_VALORField As Long

        Private dET_ORDIDAGMField As String

        ''' <summary>
        ''' DET_PARRID_CANAL is text here, as on DETALLE_PARRILLA, so a line can take a grid row's
        ''' value without conversion. Copying it into CLASIFICACION needs the conversion described
        ''' on DETALLE_PARRILLA.
        ''' </summary>
        Private dET_PARRID_CANALField As String

        Private oRD_NROField As String

        Private oRDIDField As Long

        Private programaField As Programa

        Private temaField As Tema

        Public Property DET_ORD_FEC() As Date
            Get
                Return Me.dET_ORD_FECField
            End Get
            Set
                Me.dET_ORD_FECField = value
            End Set
        End Property

        Public Property DET_ORD_HORARIO() As Date
            Get
                Return Me.dET_ORD_HORARIOField
            End Get
            Set
                Me.dET_ORD_HORARIOField = value
            End Set
        End Property

        Public Property DET_ORD_TARIFA() As String
            Get
                Return Me.dET_ORD_TARIFAField
            End Get
            Set
                Me.dET_ORD_TARIFAField = value
            End Set
        End Property

        Public Property DET_ORD_UBICACION() As Long
            Get
                Return Me.dET_ORD_UBICACIONField
            End Get
            Set
                Me.dET_ORD_UBICACIONField = value
            End Set
        End Property

        Public Property DET_ORD_VALOR() As Long
            Get
                Return Me.dET_ORD_VALORField
            End Get
            Set
                Me.dET_ORD_VALORField = value
            End Set
        End Property

        Public Property DET_ORDIDAGM() As String
            Get
                Return Me.dET_ORDIDAGMField
            End Get
            Set
                Me.dET_ORDIDAGMField = value
            End Set
        End Property

        Public Property DET_PARRID_CANAL() As String
            Get
                Return Me.dET_PARRID_CANALField
            End Get
            Set
                Me.dET_PARRID_CANALField = value
            End Set
        End Property

        Public Property ORD_NRO() As String
            Get
                Return Me.oRD_NROField
            End Get
            Set
                Me.oRD_NROField = value
            End Set
        End Property

        Public Property ORDID() As Long
            Get
                Return Me.oRDIDField
            End Get
            Set
                Me.oRDIDField = value
            End Set
        End Property

        ''' <summary>
        ''' The property names programa and tema are lower case while their types are Programa and
        ''' Tema. The XML elements use the lower-case names exactly, so capitalising either property
        ''' would change what readers must match.
        ''' </summary>
        Public Property programa() As Programa
            Get
                Return Me.programaField
            End Get
            Set
                Me.programaField = value
            End Set
        End Property

        Public Property tema() As Tema
            Get
                Return Me.temaField
            End Get
            Set
                Me.temaField = value
            End Set
        End Property
    End Class
End Namespace
