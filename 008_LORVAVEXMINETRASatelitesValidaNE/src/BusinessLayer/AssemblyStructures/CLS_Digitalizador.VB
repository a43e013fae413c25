Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer

Imports LORVAVEX.Minetra.CoreFoundation.Notifications.BusinessLayer
Imports LORVAVEX.MINETRA.eFacturas.BusinessLayer
Imports LORVAVEX.MINETRA.eFacturas.DataLayer
Imports LORVAVEX.PROCNASA
Imports System.Text
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.MINETRA.Shared
Imports DevExpress.XtraEditors
Namespace BusinessLayer.AssemblyStructures
''' <summary>
''' Estructura de ensamble para el Digitalizador de Archivos
''' </summary>
Public Class CLS_Digitalizador
    Inherits LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_AssemblyStructure

    ''' <summary>
    ''' Obtiene y establece el nombre del ensamble
    ''' </summary>
    Private _AssemblyName As String = "Validanet_Digitalizador"

    ''' <summary>
    ''' Versión de la plantilla
    ''' </summary>
    Public Const TemplateVersion As String = "4.0.2.2"

    ''' <summary>
    ''' Constructor predeterminado
    ''' </summary>
    ''' <param name="AssemblyName">Nombre del ensamble</param>
    Public Sub New(ByVal AssemblyName As String)
        _AssemblyName = AssemblyName
    End Sub

    ''' <summary>
    ''' Desarrolla el Ensamblado del tipo de la estructura.
    ''' </summary>
    Public Overrides Function ExecuteAssemblyBookStructure() As Integer
        Try
            MyBase.ExecuteAssemblyBookStructure()
            'Se altera la tabla de documentos para agregarle la bandera de imagen, el folio y la ruta del PDF digital.
            AlterTableDocumentos()
        Catch ex As Exception
            Throw New Exception(String.Format("Error al ejecutar el ensamblado. Detalle: {0}", ex.Message))
        End Try
    End Function


    ''' <summary>
    ''' Obtiene la descripción de la estructura a desplegar en el diseñador.
    ''' </summary>
    Public Overrides Function GetAssemblyDescription() As String
        Return "Validanet Digitalizador"
    End Function

    ''' <summary>
    ''' Obtiene el icono de la estructura a desplegar en el diseñador.
    ''' </summary>
    Public Overrides Function GetAssemblyIcon() As System.Drawing.Image
        Return My.Resources.Conciliacion
    End Function

    ''' <summary>
    ''' Obtiene el nombre del ensamble.
    ''' </summary>
    ''' <returns>Propiedad AssemblyName</returns>
    Public Overrides Function GetAssemblyName() As String
        Return _AssemblyName
    End Function

    ''' <summary>
    ''' Obtiene la URL generada.
    ''' </summary>
    ''' <returns>Cadena vacía o la URL</returns>
    Public Overrides Function GetAssemblyUrl() As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Genera la coleccion de estructuras
    ''' </summary>
    ''' <returns>the collection of book structure</returns>
    Public Overrides Function GetDefaultBookStruct() As System.Collections.Generic.List(Of LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_BookStructure)
        Dim bookStructureList As List(Of CLS_BookStructure) = New List(Of CLS_BookStructure)()
        Try
            bookStructureList.Add(GetDigitalConfiguracionBookStructure(_AssemblyName))
            bookStructureList.Add(GetDocumentosPadreBookStructure(_AssemblyName))
            bookStructureList.Add(GetTipoDocumentosBookStructure(_AssemblyName))
            bookStructureList.Add(GetDigitalDocumentosBookStructure(_AssemblyName))
            bookStructureList.Add(GetNotasObservacionesBookStructure(_AssemblyName))
            Return bookStructureList

        Catch ex As Exception
            Throw New Exception(String.Format("No es posible devolver la colection. Detalle: {0}", ex.Message))
        End Try

    End Function


    ''' <summary>
    ''' Crea la estructura del libro Digitalizador.
    ''' </summary>
    ''' <param name="_AssemblyName">Nombre del ensamble asignado a la estructura</param>
    ''' <returns>Estructura <see cref="T:LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_BookStructure">CLS_BookStructure</see></returns>
    Public Function GetDigitalConfiguracionBookStructure(ByVal _AssemblyName As String) As CLS_BookStructure
        Dim digitalConfiguracionCollection As CLS_Template_Field_Collection
        Dim digitalConfiguracionField As CLS_Template_Fields
        Dim digitalConfiguracionBookInfo As CLS_BookInfo
        Dim digitalConfiguracionTemplateInfo As CLS_Template
        Dim digitalConfiguracionBookStructureInfo As CLS_BookStructure

        Try
            Dim DigitalConfiguracion As String = "Digital_Config"

            digitalConfiguracionBookInfo = New CLS_BookInfo()
            digitalConfiguracionBookInfo.ActualFolio = 1
            digitalConfiguracionBookInfo.InitialFolio = 1
            digitalConfiguracionBookInfo.LastUser = gUsuario.Login
            digitalConfiguracionBookInfo.Name = "Configuración de Carpetas"
            digitalConfiguracionBookInfo.Description = "Carpetas donde se almacenan los documentos digitalizados."
            digitalConfiguracionBookInfo.Status = CLS_BookInfo.eStatus.Activo
            digitalConfiguracionBookInfo.IsForModule = True
            digitalConfiguracionBookInfo.ModuleName = My.Resources.NombreModulo

            digitalConfiguracionCollection = New CLS_Template_Field_Collection()
            digitalConfiguracionField = New CLS_Template_Fields()
            digitalConfiguracionField.Coord_X = 0
            digitalConfiguracionField.Coord_Y = 0
            digitalConfiguracionField.Description = "Ruta para los PDF's"
            digitalConfiguracionField.Documentation = "Ruta de Directorio (Carpeta) de Documentos Digitalizados PDF."
            digitalConfiguracionField.FieldName = "PDF_Path"
            digitalConfiguracionField.FieldType = "CAMPO"
            digitalConfiguracionField.isMandatory = False
            digitalConfiguracionField.Length = 500
            digitalConfiguracionField.Letter = String.Empty
            digitalConfiguracionField.Read_Only = False
            digitalConfiguracionField.SectionType = "E"
            digitalConfiguracionField.TabIndex = 0
            digitalConfiguracionField.Width = 500
            digitalConfiguracionCollection.Add(digitalConfiguracionField)

            digitalConfiguracionField = New CLS_Template_Fields()
            digitalConfiguracionField.Coord_X = 0
            digitalConfiguracionField.Coord_Y = 20
            digitalConfiguracionField.Description = "Ruta para los XML's"
            digitalConfiguracionField.Documentation = "Ruta de Directorio (Carpeta) de Documentos Digitalizados XML."
            digitalConfiguracionField.FieldName = "XML_Path"
            digitalConfiguracionField.FieldType = "CAMPO"
            digitalConfiguracionField.isMandatory = False
            digitalConfiguracionField.Length = 500
            digitalConfiguracionField.Letter = String.Empty
            digitalConfiguracionField.Read_Only = False
            digitalConfiguracionField.SectionType = "E"
            digitalConfiguracionField.TabIndex = 0
            digitalConfiguracionField.Width = 500
            digitalConfiguracionCollection.Add(digitalConfiguracionField)

            digitalConfiguracionTemplateInfo = New CLS_Template
            digitalConfiguracionTemplateInfo.Description = digitalConfiguracionBookInfo.Name
            digitalConfiguracionTemplateInfo.Fields = digitalConfiguracionCollection
            digitalConfiguracionTemplateInfo.Version = TemplateVersion

            digitalConfiguracionBookStructureInfo = New CLS_BookStructure(_AssemblyName,
                                                                  digitalConfiguracionBookInfo,
                                                                  DigitalConfiguracion,
                                                                  digitalConfiguracionTemplateInfo)

        Catch ex As Exception
            Throw New Exception("Error al obtener la estructura Configuración de Carpetas para el Digitalizador. Detalle: " & ex.Message)
        End Try
        Return digitalConfiguracionBookStructureInfo
    End Function


    ''' <summary>
    ''' Crea la estructura del libro Digitalizador.
    ''' </summary>
    ''' <param name="_AssemblyName">Nombre del ensamble asignado a la estructura</param>
    ''' <returns>Estructura <see cref="T:LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_BookStructure">CLS_BookStructure</see></returns>
    Public Function GetDocumentosPadreBookStructure(ByVal _AssemblyName As String) As CLS_BookStructure
        Dim digitalCollection As CLS_Template_Field_Collection
        Dim digitalField As CLS_Template_Fields
        Dim digitalBookInfo As CLS_BookInfo
        Dim digitalTemplateInfo As CLS_Template
        Dim digitalBookStructureInfo As CLS_BookStructure

        Try
            Dim DigitalDocumentosCategorias As String = "Digital_DoctosGrupos"

            digitalBookInfo = New CLS_BookInfo()
            digitalBookInfo.ActualFolio = 1
            digitalBookInfo.InitialFolio = 1
            digitalBookInfo.LastUser = gUsuario.Login
            digitalBookInfo.Name = "Categorías de Documentos"
            digitalBookInfo.Description = "Clasificación (Padre) de Tipos de Documentos."
            digitalBookInfo.Status = CLS_BookInfo.eStatus.Activo
            digitalBookInfo.IsForModule = True
            digitalBookInfo.ModuleName = My.Resources.NombreModulo

            digitalCollection = New CLS_Template_Field_Collection()
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 0
            digitalField.Description = "Categoria"
            digitalField.Documentation = "Especifique una Categoría de Documentos."
            digitalField.FieldName = "Categoria"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 0
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 20
            digitalField.Description = "CategoriaNombre"
            digitalField.Documentation = "Nombre de la Categoría de Documentos."
            digitalField.FieldName = "CategoriaNombre"
            digitalField.FieldType = "CAMPO"
            digitalField.isMandatory = True
            digitalField.Length = 500
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 10
            digitalField.Width = 500

            digitalCollection.Add(digitalField)

            digitalTemplateInfo = New CLS_Template
            digitalTemplateInfo.Description = digitalBookInfo.Name
            digitalTemplateInfo.Fields = digitalCollection
            digitalTemplateInfo.Version = TemplateVersion

            digitalBookStructureInfo = New CLS_BookStructure(_AssemblyName,
                                                                  digitalBookInfo,
                                                                  DigitalDocumentosCategorias,
                                                                  digitalTemplateInfo)

        Catch ex As Exception
            Throw New Exception("Error al obtener la estructura Categoría de Documentos para el Digitalizador. Detalle: " & ex.Message)
        End Try
        Return digitalBookStructureInfo
    End Function


    ''' <summary>
    ''' Crea la estructura del libro Validanet_Digitalizador.
    ''' </summary>
    ''' <param name="_AssemblyName">Nombre del ensamble asignado a la estructura</param>
    ''' <returns>Estructura <see cref="T:LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_BookStructure">CLS_BookStructure</see></returns>
    Public Function GetTipoDocumentosBookStructure(ByVal _AssemblyName As String) As CLS_BookStructure
        Dim digitalCollection As CLS_Template_Field_Collection
        Dim digitalField As CLS_Template_Fields
        Dim digitalBookInfo As CLS_BookInfo
        Dim digitalTemplateInfo As CLS_Template
        Dim digitalBookStructureInfo As CLS_BookStructure

        Try
            Dim digitalDocumentosTipos As String = "Digital_DoctosTipos"

            digitalBookInfo = New CLS_BookInfo()
            digitalBookInfo.ActualFolio = 1
            digitalBookInfo.InitialFolio = 1
            digitalBookInfo.LastUser = gUsuario.Login
            digitalBookInfo.Name = "Categoría Hijo Documentos"
            digitalBookInfo.Description = "Tipos (Hijo) de Documentos."
            digitalBookInfo.Status = CLS_BookInfo.eStatus.Activo
            digitalBookInfo.IsForModule = True
            digitalBookInfo.ModuleName = My.Resources.NombreModulo

            digitalCollection = New CLS_Template_Field_Collection()
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 0
            digitalField.Description = "Documento"
            digitalField.Documentation = "Clasificación (Padre) de Tipos de Documentos."
            digitalField.FieldName = "Documento"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 0
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 20
            digitalField.Description = "Tipo"
            digitalField.Documentation = "Categoría Tipo de Documento."
            digitalField.FieldName = "Tipo"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 10
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 40
            digitalField.Description = "CategoriaNombre"
            digitalField.Documentation = "Nombre de la Categoría de Documentos."
            digitalField.FieldName = "CategoriaNombre"
            digitalField.FieldType = "CAMPO"
            digitalField.isMandatory = True
            digitalField.Length = 500
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 20
            digitalField.Width = 500

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 60
            digitalField.Description = "TipoValida"
            digitalField.Documentation = "Relación Tipo de Documentación Valida."
            digitalField.FieldName = "TipoValida"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 30
            digitalField.Width = 112

            digitalCollection.Add(digitalField)

            digitalTemplateInfo = New CLS_Template
            digitalTemplateInfo.Description = digitalBookInfo.Name
            digitalTemplateInfo.Fields = digitalCollection
            digitalTemplateInfo.Version = TemplateVersion

            digitalBookStructureInfo = New CLS_BookStructure(_AssemblyName,
                                                                  digitalBookInfo,
                                                                  digitalDocumentosTipos,
                                                                  digitalTemplateInfo)

        Catch ex As Exception
            Throw New Exception("Error al obtener la estructura Tipos de Documentos para el Digitalizador. Detalle: " & ex.Message)
        End Try
        Return digitalBookStructureInfo
    End Function

    ''' <summary>
    ''' Crea la estructura del libro Digital_Documentos.
    ''' </summary>
    ''' <param name="_AssemblyName">Nombre del ensamble asignado a la estructura</param>
    ''' <returns>Estructura <see cref="T:LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_BookStructure">CLS_BookStructure</see></returns>
    Public Function GetDigitalDocumentosBookStructure(ByVal _AssemblyName As String) As CLS_BookStructure
        Dim digitalCollection As CLS_Template_Field_Collection
        Dim digitalField As CLS_Template_Fields

        Dim digitalBookInfo As CLS_BookInfo
        Dim digitalTemplateInfo As CLS_Template
        Dim digitalBookStructureInfo As CLS_BookStructure

        Try
            Dim DigitalDocumentos As String = "Digital_Documentos"

            digitalBookInfo = New CLS_BookInfo()
            digitalBookInfo.ActualFolio = 1
            digitalBookInfo.InitialFolio = 1
            digitalBookInfo.LastUser = gUsuario.Login
            digitalBookInfo.Name = "Documentos Digitales"
            digitalBookInfo.Description = "Documentos Digitalizados por Categoría/Tipo."
            digitalBookInfo.Status = CLS_BookInfo.eStatus.Activo
            digitalBookInfo.IsForModule = True
            digitalBookInfo.ModuleName = My.Resources.NombreModulo

            digitalCollection = New CLS_Template_Field_Collection()
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 0
            digitalField.Description = "Categoria"
            digitalField.Documentation = "Clasificación (Padre) de Tipos de Documentos."
            digitalField.FieldName = "Categoria"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 0
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 20
            digitalField.Description = "Clasificación (Hijo)"
            digitalField.Documentation = "Clasificación (Hijo) de Tipos de Documentos."
            digitalField.FieldName = "Doc_Tipo"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 5
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 40
            digitalField.Description = "Clasificación (Hijo)"
            digitalField.Documentation = "Clasificación (Hijo) de Tipos de Documentos."
            digitalField.FieldName = "Doc_Clase"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 10
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 60
            digitalField.Description = "Documento Identificado"
            digitalField.Documentation = "Documento Identificado."
            digitalField.FieldName = "Cs_Identificador"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 15
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 80
            digitalField.Description = "Tipo"
            digitalField.Documentation = "Categoría Tipo de Documento."
            digitalField.FieldName = "Tipo"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 20
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 100
            digitalField.Description = "Documento"
            digitalField.Documentation = "Documento Folio."
            digitalField.FieldName = "Documento"
            digitalField.FieldType = "DBLIST"
            digitalField.isMandatory = True
            digitalField.Length = 50
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 30
            digitalField.Width = 112

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 120
            digitalField.Description = "Archivo"
            digitalField.Documentation = "Documento de Registro."
            digitalField.FieldName = "Archivo"
            digitalField.FieldType = "CAMPO"
            digitalField.isMandatory = True
            digitalField.Length = 500
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 40
            digitalField.Width = 500

            digitalCollection.Add(digitalField)
            digitalField = New CLS_Template_Fields()
            digitalField.Coord_X = 0
            digitalField.Coord_Y = 140
            digitalField.Description = "Observaciones"
            digitalField.Documentation = "Observaciones"
            digitalField.FieldName = "Observaciones"
            digitalField.FieldType = "CAMPO"
            digitalField.isMandatory = True
            digitalField.Length = 4000
            digitalField.Letter = String.Empty
            digitalField.Read_Only = False
            digitalField.SectionType = "E"
            digitalField.TabIndex = 50
            digitalField.Width = 700

            digitalCollection.Add(digitalField)

            digitalTemplateInfo = New CLS_Template
            digitalTemplateInfo.Description = digitalBookInfo.Name
            digitalTemplateInfo.Fields = digitalCollection
            digitalTemplateInfo.Version = TemplateVersion

            digitalBookStructureInfo = New CLS_BookStructure(_AssemblyName,
                                                                  digitalBookInfo,
                                                                  DigitalDocumentos,
                                                                  digitalTemplateInfo)

        Catch ex As Exception
            Throw New Exception("Error al obtener la estructura Documentos Registrados para el Digitalizador. Detalle: " & ex.Message)
        End Try
        Return digitalBookStructureInfo
    End Function

    ''' <summary>
    ''' Crea la estructura del libro Notas u Observaciones
    ''' </summary>
    ''' <param name="_AssemblyName">Nombre del ensamble asignado a la estructura</param>
    ''' <returns>Estructura <see cref="T:LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_BookStructure">CLS_BookStructure</see></returns>
    Public Function GetNotasObservacionesBookStructure(ByVal _AssemblyName As String) As CLS_BookStructure
        Dim digitalConfiguracionCollection As CLS_Template_Field_Collection
        Dim digitalConfiguracionField As CLS_Template_Fields
        Dim digitalConfiguracionBookInfo As CLS_BookInfo
        Dim digitalConfiguracionTemplateInfo As CLS_Template
        Dim digitalConfiguracionBookStructureInfo As CLS_BookStructure

        Try
            Try
                Dim DigitalConfiguracion As String = "Digital_Notes"

                digitalConfiguracionBookInfo = New CLS_BookInfo()
                digitalConfiguracionBookInfo.ActualFolio = 1
                digitalConfiguracionBookInfo.InitialFolio = 1
                digitalConfiguracionBookInfo.LastUser = gUsuario.Login
                digitalConfiguracionBookInfo.Name = "Notas y/u Observaciones"
                digitalConfiguracionBookInfo.Description = "Notas y/u Observaciones."
                digitalConfiguracionBookInfo.Status = CLS_BookInfo.eStatus.Activo

                digitalConfiguracionCollection = New CLS_Template_Field_Collection()
                digitalConfiguracionField = New CLS_Template_Fields()
                digitalConfiguracionField.Coord_X = 0
                digitalConfiguracionField.Coord_Y = 0
                digitalConfiguracionField.Description = "Categoria"
                digitalConfiguracionField.Documentation = "Clasificación (Padre) de Tipos de Documentos."
                digitalConfiguracionField.FieldName = "Categoria"
                digitalConfiguracionField.FieldType = "DBLIST"
                digitalConfiguracionField.isMandatory = True
                digitalConfiguracionField.Length = 50
                digitalConfiguracionField.Letter = String.Empty
                digitalConfiguracionField.Read_Only = False
                digitalConfiguracionField.SectionType = "E"
                digitalConfiguracionField.TabIndex = 0
                digitalConfiguracionField.Width = 112

                digitalConfiguracionCollection.Add(digitalConfiguracionField)
                digitalConfiguracionField = New CLS_Template_Fields()
                digitalConfiguracionField.Coord_X = 0
                digitalConfiguracionField.Coord_Y = 20
                digitalConfiguracionField.Description = "Clasificación (Hijo)"
                digitalConfiguracionField.Documentation = "Clasificación (Hijo) de Tipos de Documentos."
                digitalConfiguracionField.FieldName = "Doc_Tipo"
                digitalConfiguracionField.FieldType = "DBLIST"
                digitalConfiguracionField.isMandatory = True
                digitalConfiguracionField.Length = 50
                digitalConfiguracionField.Letter = String.Empty
                digitalConfiguracionField.Read_Only = False
                digitalConfiguracionField.SectionType = "E"
                digitalConfiguracionField.TabIndex = 5
                digitalConfiguracionField.Width = 112

                digitalConfiguracionCollection.Add(digitalConfiguracionField)
                digitalConfiguracionField = New CLS_Template_Fields()
                digitalConfiguracionField.Coord_X = 0
                digitalConfiguracionField.Coord_Y = 40
                digitalConfiguracionField.Description = "Documento"
                digitalConfiguracionField.Documentation = "Verdadero al seleccionar el Documento al cual se asocia la Nota u Observación."
                digitalConfiguracionField.FieldName = "IsDocumento"
                digitalConfiguracionField.FieldType = "BOTONSELECCION"
                digitalConfiguracionField.isMandatory = False
                digitalConfiguracionField.Length = 50
                digitalConfiguracionField.Letter = "X"
                digitalConfiguracionField.Read_Only = False
                digitalConfiguracionField.SectionType = "E"
                digitalConfiguracionField.TabIndex = 10
                digitalConfiguracionField.Width = 112

                digitalConfiguracionCollection.Add(digitalConfiguracionField)
                digitalConfiguracionField = New CLS_Template_Fields()
                digitalConfiguracionField.Coord_X = 0
                digitalConfiguracionField.Coord_Y = 60
                digitalConfiguracionField.Description = "Observaciones"
                digitalConfiguracionField.Documentation = "Observaciones"
                digitalConfiguracionField.FieldName = "Observaciones"
                digitalConfiguracionField.FieldType = "CAMPO"
                digitalConfiguracionField.isMandatory = True
                digitalConfiguracionField.Length = 4000
                digitalConfiguracionField.Letter = String.Empty
                digitalConfiguracionField.Read_Only = False
                digitalConfiguracionField.SectionType = "E"
                digitalConfiguracionField.TabIndex = 15
                digitalConfiguracionField.Width = 700

                digitalConfiguracionCollection.Add(digitalConfiguracionField)

                digitalConfiguracionTemplateInfo = New CLS_Template
                digitalConfiguracionTemplateInfo.Description = digitalConfiguracionBookInfo.Name
                digitalConfiguracionTemplateInfo.Fields = digitalConfiguracionCollection
                digitalConfiguracionTemplateInfo.Version = TemplateVersion

                digitalConfiguracionBookStructureInfo = New CLS_BookStructure(_AssemblyName,
                                                                      digitalConfiguracionBookInfo,
                                                                      DigitalConfiguracion,
                                                                      digitalConfiguracionTemplateInfo)

            Catch ex As Exception
                Throw New Exception("Error al obtener la estructura Notas u Observaciones para el Digitalizador. Detalle: " & ex.Message)
            End Try
            Return digitalConfiguracionBookStructureInfo
        Catch ex2 As Exception
            Throw ex2
        End Try
    End Function

    ''' <summary>
    ''' Ejecuta un Alter a la tabla de documentos de la BD
    ''' </summary>
    Public Sub AlterTableDocumentos()
        Try
            Dim templateNameDocumentosHeader = New CLS_MAESTRA().GetHeaderTableName(ModuleName.Digitalizador)
            Dim sql As StringBuilder = New StringBuilder()
            sql.AppendLine(String.Format("IF NOT EXISTS (SELECT * FROM syscolumns WHERE name='{1}' AND id in (SELECT id FROM sysobjects WHERE name='{0}')) begin", templateNameDocumentosHeader, FieldDocumentos.IsImageDigital))
            sql.AppendLine("SET LANGUAGE 'Español';")
            sql.AppendLine(String.Format("ALTER TABLE {0} ADD {1} [bit] NULL ", templateNameDocumentosHeader, FieldDocumentos.IsImageDigital))
            sql.AppendLine("end")
            sql.AppendLine(String.Format("IF NOT EXISTS (SELECT * FROM syscolumns WHERE name='{1}' AND id in (SELECT id FROM sysobjects WHERE name='{0}')) begin", templateNameDocumentosHeader, FieldDocumentos.Digital_Folio))
            sql.AppendLine("SET LANGUAGE 'Español';")
            sql.AppendLine(String.Format("ALTER TABLE {0} ADD {1} [nvarchar](50) NULL ", templateNameDocumentosHeader, FieldDocumentos.Digital_Folio))
            sql.AppendLine("end")
            sql.AppendLine(String.Format("IF NOT EXISTS (SELECT * FROM syscolumns WHERE name='{1}' AND id in (SELECT id FROM sysobjects WHERE name='{0}')) begin", templateNameDocumentosHeader, FieldDocumentos.Digital_PDF_Path))
            sql.AppendLine("SET LANGUAGE 'Español';")
            sql.AppendLine(String.Format("ALTER TABLE {0} ADD {1} [nvarchar](500) NULL ", templateNameDocumentosHeader, FieldDocumentos.Digital_PDF_Path))
            sql.AppendLine("end")
            SqlHelper.ExecuteNonQuery(sql.ToString(), CONFIG.SystemConnectionString)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


End Class
End Namespace
