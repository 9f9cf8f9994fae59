Imports System.IO

Partial Module BinaryFileCodec
#Region "Funciones de escritura"
''' <summary>
''' Construye un array de bytes que contiene la información de la parte aritmética del codigo del Plano
''' </summary>
''' <param name="objetivo">Conjunto de datos del plano a construir</param>
''' <returns>Array de Bytes (byte()) con contenido de secuencias a grabar</returns>
''' <remarks>Funcion usada para la creción de codigos y para la creación de carpeta</remarks>
Friend Function BuildMasterRecord(ByRef objetivo As MasterRecord) As Byte()
  ' Builds the 53-byte record at the MasterRecordLayout offsets; dates go in MBF form here.
  Dim bTabla(0 To 52) As Byte 'reservar espacio
  Dim lLen As Int16
  Dim tpl As New MasterRecordLayout
  Dim bGrupo() As Byte
  bTabla(tpl.FileNumberOffset) = Convert.ToByte(objetivo.FileNumber) 'registro
  ' Title must be numeric text; it is stored as two bytes, high byte first.
  Array.Copy(EncodeInt16Bytes(objetivo.Title), 0, bTabla, tpl.TitleOffset, 2)
  bTabla(tpl.DataRecordLengthOffset) = Convert.ToByte(objetivo.DataRecordLength)
  bTabla(tpl.ColumnCountOffset) = Convert.ToByte(objetivo.ColumnCount)
  bTabla(tpl.SeventhOffset) = &H0
  bTabla(tpl.EighthOffset) = &H0
  '50 Bytes disponibles TPLEXTRA02    As String * 50 '+50Da 419
  lLen = tpl.SecurityNameLength
  ' SecurityName is cut to SecurityNameLength characters so Substring never reads past its end; a
  ' Nothing SecurityName throws.
  If objetivo.SecurityName.Length < lLen Then lLen = CShort(objetivo.SecurityName.Length)
  bGrupo = EncodeAsciiBytes(objetivo.SecurityName.Substring(0, lLen))
  ' ResizeBytes returns SecurityNameLength + 1 bytes padded with zeros, and only SecurityNameLength
  ' of them are copied.
  Array.Copy(ResizeBytes(bGrupo, tpl.SecurityNameLength), 0, bTabla, tpl.SecurityNameOffset, tpl.SecurityNameLength)
  bTabla(tpl.TrailerLength) = &H0 'invisible siempre disponible
  bTabla(tpl.FlagOffset) = Convert.ToByte(If(objetivo.IsStarred, 1, 0))
  Array.Copy(EncodeMbfDate(objetivo.StartDate), 0, bTabla, tpl.StartDateOffset, 4)
  Array.Copy(EncodeMbfDate(objetivo.EndDate), 0, bTabla, tpl.EndDateOffset, 4)
  ' Period must convert to a single character with a code below 256.
  bTabla(tpl.PeriodOffset) = Convert.ToByte(Convert.ToChar(objetivo.Period)) 'Spesor
  bTabla(tpl.LevelOffset) = Convert.ToByte(objetivo.Level) ' composicion
  ' No Substring is needed here, because ResizeBytes cuts a longer Symbol to SymbolLength bytes.
  bGrupo = EncodeAsciiBytes(objetivo.Symbol)
  Array.Copy(ResizeBytes(bGrupo, tpl.SymbolLength), 0, bTabla, tpl.SymbolOffset, tpl.SymbolLength)
  bTabla(tpl.ReservedH) = &H0 'cola del string composicion
  bTabla(tpl.ReservedI) = &H0 'TPLDESCRIPTION
  bTabla(tpl.ReservedJ) = &H0 'TPLDESCRIPTION
  Return bTabla
End Function
''' <summary>
''' Crea un grupo de Byutes que se grabará en un archivo Componente
''' </summary>
''' <param name="Componente">Codigo, Filtro, Descripcion del Componente</param>
''' <returns>Un array de bytes (byte()) con el contenido a grabar</returns>
Friend Function BuildTrackRecord(ByRef Componente As TrackRecord) As Byte()
  ' Builds the 192-byte record at the TrackRecordLayout offsets. Number must encode to at least two
  ' bytes, because exactly two are copied and a shorter array makes Array.Copy throw. bFinal
  ' starts all zero, so the zero-filled blocks below only rewrite zeros unless an earlier write
  ' reached the same range.
  Dim bFinal(0 To 191) As Byte
  Dim tca As New TrackRecordLayout
  Dim bTablaAux() As Byte
  Dim bBytesTemp() As Byte
  Dim lLen As Short
  '2 longitud de la clave
  '2 bOrden
  '2 Longitud de la clave de filtro
  '3 DETALLECODIGO   As String * 11 +3Dt +13Dz
  '1 TIPODESCH01  As Byte ' = 00 bypass, para no joder con imagenes errripto
  '1 TIPOFIGADIT  As Byte ' = 01 sin intesracion de figuras existe
  '1 TIPO_IMG_STO    As Byte
  '1 TIPO_ICONO      As Byte
  '1 IMAGENNUMERO    As Byte
  '1 IMAGENCOMPACTO  As Byte
  '1 Propio          As Boolean
  '1 Descriptor      As Byte '= 01
  '2 Longitud de la descripcion
  '3 CLIBRERIA       As String * 26  +26Dz
  '4 TIPOFIGA0002    As Single +4Da
  '4 TIPOFIGA0003    As Single +4Da
  'Todos los campos son configurados PARA NO UTILZARSE y por descargo de conciensia sus valores son "0"
  '26CFRECUENCIA     As String * 24 '+24Dz
  '50TIPOFIGA0001    As String * 50 '+50Dt 207
  'SOLO DESPUES DE ESO SE OPERAN CADENAS
  bTablaAux = EncodeAsciiBytes(Componente.Number) : Array.Copy(bTablaAux, 0, bFinal, tca.Code07, 2)
  bFinal(tca.Code09) = Convert.ToByte(Componente.FileNumber) 'bOrden
  'bytes 2 a 4 vacios , grupo cadena luego del grupo vacio sección
  ReDim bTablaAux(0 To 2)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0
  Array.Copy(bTablaAux, 0, bFinal, tca.Code10, tca.Code11)
  bFinal(tca.Code12) = Convert.ToByte(Componente.ColumnCount) 'modo editor (TIPODESCH01)
  '00010000 + TIPO_IMG_STO
  bFinal(tca.Code13) = &H7F 'la doc
  ReDim bTablaAux(0 To 0)
  bTablaAux(0) = &H0
  bFinal(tca.Code14) = bTablaAux(0) 'TIPOFIGADIT = 01
  ' IsSelected is stored as 1 or 0.
  bFinal(tca.Code16) = Convert.ToByte(If(Componente.IsSelected, 1, 0))
  bFinal(tca.Code17) = &H0 'descriptor, siempre va en 01 porque se extrae del otro archivo
  'longitud de la descripcion
  bBytesTemp = EncodeAsciiBytes(Componente.Symbol)
  Array.Copy(ResizeBytes(bBytesTemp, tca.Code19), 0, bFinal, tca.Code18, tca.Code19)
  'bytes 8 a 19 vacios : TIPO_ICONO (1), IMAGENNUMERO/TIPO_IMG_STO (1), TIPO_IMG_PGI (1), IMAGENCOMPACTO/TIPO_IMG_CAN (1),TIPOFIGA0002/CLasificacion1 (2),TIPOFIGA0003/CLasificacion2 (2),TPLSPREAD1         As Single '+4Da 783
  ReDim bTablaAux(0 To 6)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0 : bTablaAux(4) = &H0 : bTablaAux(5) = &H0 : bTablaAux(6) = &H0
  Array.Copy(bTablaAux, 0, bFinal, tca.Code20, tca.Code21)
  'LongitudClave
  lLen = tca.Code23
  If Componente.SecurityName.Length < lLen Then lLen = CShort(Componente.SecurityName.Length)
  bBytesTemp = EncodeAsciiBytes(Componente.SecurityName.Substring(0, lLen))
  Array.Copy(ResizeBytes(bBytesTemp, tca.Code23), 0, bFinal, tca.Code22, tca.Code23)
  'Agregar cadena seguida de bytes vacios TIPO_IMG_PGI FORMACODIGO
  ReDim bTablaAux(0 To 11)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0 : bTablaAux(4) = &H0 : bTablaAux(5) = &H0 : bTablaAux(6) = &H0 : bTablaAux(7) = &H0 : bTablaAux(8) = &H0 : bTablaAux(9) = &H0 : bTablaAux(10) = &H0 : bTablaAux(11) = &H0
  Array.Copy(bTablaAux, 0, bFinal, tca.Code24, tca.Code25)
  'detallecodigo        As Byte   '+1Da 634
  bFinal(tca.Code38) = Convert.ToByte(Convert.ToChar(Componente.Period))
  ReDim bTablaAux(0 To 2)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0
  Array.Copy(bTablaAux, 0, bFinal, tca.Code30, tca.Code31)
  ' Dates in this record are IEEE singles from EncodeSingleDate, not the MBF form used by
  ' BuildMasterRecord.
  Array.Copy(EncodeSingleDate(Componente.StartDate), 0, bFinal, tca.Code26, 4)
  'bytes de vacio FIGBYTES2
  ReDim bTablaAux(0 To 2)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0
  Array.Copy(bTablaAux, 0, bFinal, tca.Code36, tca.Code37)
  Array.Copy(EncodeSingleDate(Componente.EndDate), 0, bFinal, tca.Code32, 4)
  ReDim bTablaAux(0 To 49)   'en base 0 son 50 casillas a rellenar
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0 : bTablaAux(4) = &H0 : bTablaAux(5) = &H0 : bTablaAux(6) = &H0 : bTablaAux(7) = &H0 : bTablaAux(8) = &H0 : bTablaAux(9) = &H0 : bTablaAux(10) = &H0 : bTablaAux(11) = &H0 : bTablaAux(12) = &H0 : bTablaAux(13) = &H0 : bTablaAux(14) = &H0 : bTablaAux(15) = &H0 : bTablaAux(16) = &H0 : bTablaAux(17) = &H0 : bTablaAux(18) = &H0 : bTablaAux(19) = &H0 : bTablaAux(20) = &H0 : bTablaAux(21) = &H0 : bTablaAux(22) = &H0 : bTablaAux(23) = &H0 : bTablaAux(24) = &H0 : bTablaAux(25) = &H0 : bTablaAux(26) = &H0 : bTablaAux(27) = &H0 : bTablaAux(28) = &H0 : bTablaAux(29) = &H0 : bTablaAux(30) = &H0 : bTablaAux(31) = &H0 : bTablaAux(32) = &H0 : bTablaAux(33) = &H0 : bTablaAux(34) = &H0 : bTablaAux(35) = &H0 : bTablaAux(36) = &H0 : bTablaAux(37) = &H0 : bTablaAux(38) = &H0 : bTablaAux(39) = &H0 : bTablaAux(40) = &H0 : bTablaAux(41) = &H0 : bTablaAux(42) = &H0 : bTablaAux(43) = &H0 : bTablaAux(44) = &H0 : bTablaAux(45) = &H0 : bTablaAux(46) = &H0 : bTablaAux(47) = &H0 : bTablaAux(48) = &H0 : bTablaAux(49) = &H0
  Array.Copy(bTablaAux, 0, bFinal, tca.Code39, tca.Code40)
  'bytes 4 vacios : Hours,Day,Month, Year. TPLHOURCOD        As Single '+4Da 819
  Array.Copy(EncodeYyyymmdd(Componente.ModifiedDate), 0, bFinal, tca.Code45, 4)
  'bytes vacios: 1 (TPLSEPARADOR As Byte), 4 (figuraext As Single),4(tmpb1          As Single),1 (TPLAUTOESTILO     As Byte),4 (tplvalor As Single),4 (tplnumero        As Single)
  bFinal(tca.Code49) = &H0 : ReDim bTablaAux(0 To 3)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0
  Array.Copy(bTablaAux, 0, bFinal, tca.Code50, 4)
  ReDim bTablaAux(0 To 3)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0
  Array.Copy(bTablaAux, 0, bFinal, tca.Code54, 4)
  'Longitud del codigo TPLLONGITUDCLAVE  As Byte
  bBytesTemp = EncodeAsciiBytes(Componente.SecurityName)
  ' SecurityName is written a second time. This copy is cut or padded to Code59 bytes, while the first
  ' was cut to Code23.
  Array.Copy(ResizeBytes(bBytesTemp, tca.Code59), 0, bFinal, tca.Code58, tca.Code59)
  Return bFinal
End Function
''' <summary>
''' Construye el conjunto de Bytes que debe grabarse en un archivo con información del componente Generico
''' </summary>
''' <param name="Generico">Conjunto de datos del componente a Procesar</param>
''' <returns>Array de bytes con el contenido a grabar</returns>
Friend Function BuildExtendedRecord(ByRef Generico As ExtendedRecord) As Byte()
  ' Builds the 150-byte record at the ExtendedRecordLayout offsets.
  Dim b(0 To 149) As Byte
  Dim gen As New ExtendedRecordLayout
  Dim bTablaAux() As Byte
  b(gen.Slot08) = &H1 'bstAtomico (Valor requerido 100%)
  '10 Bytes en filtro
  bTablaAux = EncodeAsciiBytes(Generico.Symbol)
  ' ResizeBytes cuts or zero-pads Symbol to SymbolLength bytes, so longer text is dropped without
  ' error.
  Array.Copy(ResizeBytes(bTablaAux, gen.SymbolLength), 0, b, gen.SymbolOffset, gen.SymbolLength)
  '30 Bytes clave
  bTablaAux = EncodeAsciiBytes(Generico.SecurityName)
  bTablaAux = ResizeBytes(bTablaAux, gen.SecurityNameLength)
  Array.Copy(bTablaAux, 0, b, gen.SecurityNameOffset, gen.SecurityNameLength)
  b(61) = &H0
  'bytes vacios: 1 Byte asociado a tipoarea:17
  b(gen.PeriodOffset) = Convert.ToByte(Convert.ToChar(Generico.Period))
  ReDim bTablaAux(0 To 1)
  bTablaAux(0) = &H0
  bTablaAux(1) = &H0
  Array.Copy(bTablaAux, 0, b, gen.Slot21, gen.Slot22)
  'bytes 2 asociado a :18
  b(gen.FileNumberOffset) = Convert.ToByte((Generico.FileNumber) And 255)
  b(gen.Slot24) = Convert.ToByte((Generico.FileNumber And 65280) >> 8)
  ReDim bTablaAux(0 To 3)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0
  Array.Copy(bTablaAux, 0, b, gen.Slot25, gen.Slot26) 'bytes vacios
  b(gen.ColumnFlagsOffset) = &H7F 'TPLORDENVISIBLEENCODIGOS debe tener un valor lógico
  'BYTES VACIOS: TPLFLUGO,UFD_IMG_STO,UFD_ORIGEN_IMG,UFD_ICONO,TPLOPCIONEXTRA,TPLAPROL1,TPLAPROL2,TPLAPROL3
  ReDim bTablaAux(0 To 7)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0 : bTablaAux(4) = &H0 : bTablaAux(5) = &H0 : bTablaAux(6) = &H0 : bTablaAux(7) = &H0
  Array.Copy(bTablaAux, 0, b, gen.Slot25, gen.Slot26) 'bytes vacios
  'TPLHOURCOD					  As Single	'.b0515
  Array.Copy(EncodeYyyymmdd(Generico.CreatedOn), 0, b, gen.Slot30, 4)
  'TPLFECHACREACION.b0440 ' DIA
  b(gen.Slot34) = EncodeYyyymmdd(Generico.CreatedOn)(0)
  b(gen.Slot35) = EncodeYyyymmdd(Generico.CreatedOn)(1)
  b(gen.Slot36) = EncodeYyyymmdd(Generico.CreatedOn)(2)
  'bytes vacios BYTESVACIO1          As String * 17 '+17Dt 484
  ReDim bTablaAux(0 To 16)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0 : bTablaAux(4) = &H0 : bTablaAux(5) = &H0 : bTablaAux(6) = &H0 : bTablaAux(7) = &H0 : bTablaAux(8) = &H0 : bTablaAux(9) = &H0 : bTablaAux(10) = &H0 : bTablaAux(11) = &H0 : bTablaAux(12) = &H0 : bTablaAux(13) = &H0 : bTablaAux(14) = &H0 : bTablaAux(15) = &H0 : bTablaAux(16) = &H0
  Array.Copy(bTablaAux, 0, b, gen.Slot37, gen.Slot38)
  'TPLCASEDOR			  As Long		'.b0514
  Array.Copy(EncodeYyyymmdd(Generico.CreatedOn), 0, b, gen.CreatedOffset, 4)
  'TPLREVISIONES				  As Long		'510
  Array.Copy(EncodeYyyymmdd(Generico.ModifiedOn), 0, b, gen.ModifiedOffset, 4)
  'bytes vacios
  ReDim bTablaAux(0 To 3)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0
  Array.Copy(bTablaAux, 0, b, gen.Slot47, gen.Slot48)
  'TPLFECHAMODIFICACION  As Long  		'.b0518
  Array.Copy(EncodeYyyymmdd(Generico.ModifiedOn), 0, b, gen.Slot49, 4)
  'bytes vacios BYTESVACIO2          As String * 30 '+3OSIGNO
  ReDim bTablaAux(0 To 29)
  bTablaAux(0) = &H0 : bTablaAux(1) = &H0 : bTablaAux(2) = &H0 : bTablaAux(3) = &H0 : bTablaAux(4) = &H0 : bTablaAux(5) = &H0 : bTablaAux(6) = &H0 : bTablaAux(7) = &H0 : bTablaAux(8) = &H0 : bTablaAux(9) = &H0 : bTablaAux(10) = &H0 : bTablaAux(11) = &H0 : bTablaAux(12) = &H0 : bTablaAux(13) = &H0 : bTablaAux(14) = &H0 : bTablaAux(15) = &H0 : bTablaAux(16) = &H0 : bTablaAux(17) = &H0 : bTablaAux(18) = &H0 : bTablaAux(19) = &H0 : bTablaAux(20) = &H0 : bTablaAux(21) = &H0 : bTablaAux(22) = &H0 : bTablaAux(23) = &H0 : bTablaAux(24) = &H0 : bTablaAux(25) = &H0 : bTablaAux(26) = &H0 : bTablaAux(27) = &H0 : bTablaAux(28) = &H0 : bTablaAux(29) = &H0
  Array.Copy(bTablaAux, 0, b, gen.Slot53, gen.Slot54)
  Return b
End Function

''' <summary>
''' Retorna un array de Bytes con bytes nulos
''' Usado para ajustar Longitud de Bytes Existentes en archivos actuales
''' </summary>
''' <param name="Tabla">Array de Bytes existente</param>
''' <param name="UltimoCampo">Posición del ultimo campo</param>
''' <returns>Array dimensionado en UltimoCampo con tablas + Bytes vacios hasta UltimoCampo</returns>
Friend Function ResizeBytes(ByRef Tabla() As Byte, ByRef UltimoCampo As Integer) As Byte()
  ' Returns UltimoCampo + 1 bytes: Tabla's bytes first, cut if longer, then zeros. A 3-byte Tabla
  ' with UltimoCampo 5 gives 6 bytes, the last 3 zero. A Nothing Tabla throws.
  Dim LenTemp As Integer = (Tabla.Length)
  Dim bAux(0 To UltimoCampo) As Byte
  'Copiar el contenido de la tabla existente (sin pasar del ultimo campo)
  Array.Copy(Tabla, 0, bAux, 0, Math.Min(LenTemp, bAux.Length))
  Return bAux
End Function

Friend Function CreateNewFile(ByRef nombre As String, ByRef extension As String) As Boolean
  ' The path is nombre & extension with no separator added. CreateNew throws IOException when the
  ' file already exists, so an existing file is never overwritten; True means the file was made.
  Dim archivo As FileStream = New FileStream(nombre & extension, FileMode.CreateNew)
  archivo.Close()
  Return True
End Function


#End Region

#Region "Comandos de Lectura de datos"
Friend Function ReadNullTerminatedString(ByRef bMatriz() As Byte, ByRef iOffset As Integer, ByRef iLen As Integer) As String
  ' Función que retorna el valor de String desde una posición de un Array de Bytes
  Dim sAux As String = String.Empty
  ' Reads at most iLen bytes and stops at the first zero byte, ignoring whatever follows it.
  ' ReadPaddedString differs: it only skips zeros.
  Dim Sigo As Boolean = False
  Dim i As Integer
  For i = 0 To iLen - 1
    If bMatriz(iOffset + i) = 0 Then Sigo = True
    If Not Sigo Then
      sAux = sAux & Chr(bMatriz(iOffset + i))
    End If
  Next i
  Dim sFinal As String = Trim(sAux)
  Return sFinal
End Function

''' <summary>
''' Agrega bytes al final de un archivo
''' </summary>
''' <param name="bMatriz">Bytes a Grabar</param>
''' <param name="Offset">Posición de escritura cuando PorteReal es False</param>
''' <param name="PorteReal">True para escribir al final del archivo</param>
''' <returns>False si no pudo</returns>
Friend Function WriteBinaryFile(ByRef bMatriz() As Byte, ByRef Archivo As String, ByRef Extension As String, ByRef Offset As Integer, ByRef PorteReal As Boolean) As Boolean
  ' Archivo is used as a folder: a backslash is added and Extension completes the path. An empty
  ' Archivo throws here, before the Try, so that exception reaches the caller.
  If Archivo.Chars(Archivo.Length - 1) <> "\" Then Archivo = Archivo & "\"
  Dim iFileID As Int16
  Try
    iFileID = FreeFile()
    FileOpen(iFileID, Archivo & Extension, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, bMatriz.Length)
    Dim iOffset As Integer

    ' FilePut positions start at 1, so LOF + 1 is the first byte past the end; a caller's Offset
    ' must also count from 1.
    If Not PorteReal Then iOffset = Offset Else iOffset = LOF(iFileID) + 1
    ' ArrayIsDynamic = False writes only the bytes, without an array descriptor in front.
    FilePut(iFileID, bMatriz, iOffset, False, False)
    Dim iFileNumber(0) As Integer
    iFileNumber(0) = iFileID
    FileClose(iFileNumber)
    Return True
  Catch ey As Exception
    ' Any error closes the file number and returns False; the exception itself is dropped.
    Dim iFileNumber(0) As Integer
    iFileNumber(0) = iFileID
    FileClose(iFileNumber)
    Return False
  End Try
End Function

''' <summary>
''' Función para saber si un Plano Existe
''' </summary>
''' <param name="Directorio">El directorio donde estará el Plano</param>
''' <returns>True si existe ese plano</returns>
Friend Function AreFilesReadOnly(ByRef Directorio As String) As Boolean
  Dim blnRespuesta As Boolean
  If Directorio.Chars(Directorio.Length - 1) <> "\" Then Directorio = Directorio & "\"
  ' True only when sto.dbc and tpl.dbc both have exactly ReadOnly and no other attribute, and
  ' tpl.dbs exists. And does not short-circuit, so GetAttributes runs for both files and throws
  ' FileNotFoundException if either is missing.
  If File.GetAttributes(Directorio & "sto.dbc") = FileAttributes.ReadOnly _
    And File.GetAttributes(Directorio & "tpl.dbc") = FileAttributes.ReadOnly _
    And FileIO.FileSystem.FileExists(Directorio & "tpl.dbs") Then
    blnRespuesta = True
  Else
    blnRespuesta = False
  End If
  Return blnRespuesta
End Function

''' <summary>
''' Funcion que permite deshacer apertura de plano para mentenimiento y cuando hay error de tiempo acceso
''' </summary>
''' <param name="Directorio">El plano en el cual aplicará</param>
''' <returns>False si no se pudieron quitar los attributos</returns>
Friend Function ClearReadOnlyFlags(ByRef Directorio As String) As Boolean
  Dim blnRespuesta As Boolean
  If Directorio.Chars(Directorio.Length - 1) <> "\" Then Directorio = Directorio & "\"
  ' Only a file whose attributes are exactly ReadOnly is reset, and Archive replaces all of them.
  ' True only when both files were reset. A missing file makes GetAttributes throw.
  If File.GetAttributes(Directorio & "sto.dbc") = FileAttributes.ReadOnly Then
    File.SetAttributes(Directorio & "sto.dbc", FileAttributes.Archive)
    blnRespuesta = True
  Else : blnRespuesta = False
  End If
  If File.GetAttributes(Directorio & "tpl.dbc") = FileAttributes.ReadOnly Then
    File.SetAttributes(Directorio & "tpl.dbc", FileAttributes.Archive)
  Else : blnRespuesta = False
  End If
  Return blnRespuesta
End Function
''' <summary>
''' Funcion que identifica el ultimo codigo asignado en el archivo de componentes
''' y devuelve una cadena para la generación del proximo código en orden lógico secuencial
''' </summary>
''' <param name="Carpeta">La carpeta en la cual se sacará los datos</param>
''' <returns>Cadena secuencia para cnsecutivo de codificacion de plano o valor tipo int16 si es generica</returns>
Friend Function GetNextFileNumber(ByVal Carpeta As String)
  If Carpeta.Chars(Carpeta.Length - 1) <> "\" Then Carpeta &= "\"
  ' When tpg.dbs exists the result is an Int16 read from it, otherwise an Integer. The function
  ' has no declared type, so callers receive either one as an Object.
  If File.Exists(Carpeta & "tpg.dbs") Then
    Dim bContenidoTemporal() As Byte
    bContenidoTemporal = LoadFileBytes(Carpeta & "tpg.dbs")
    Dim g As New ExtendedRecordLayout
    ' Low byte at Slot05, high byte at Slot06: bytes 2C 01 give 300. Values above 32767 make
    ' Convert.ToInt16 throw OverflowException.
    Return Convert.ToInt16(bContenidoTemporal(g.Slot05) + bContenidoTemporal(g.Slot06) * 256.0)
  End If
  Dim bContenido() As Byte
  ' If the file cannot be read, LoadFileBytes returns Nothing and the index below throws.
  bContenido = LoadFileBytes(Carpeta & "sto.dbc")
  Dim plan As New MasterRecordLayout
  ' Starts one past the byte at ThirdOffset of sto.dbc and skips every k whose FIG file already
  ' exists. With byte 4 and FIG5tpl.dbc and FIG6tpl.dbc present, the result is 7.
  Dim k As Integer = Convert.ToInt32(bContenido(plan.ThirdOffset) + 1)
  While File.Exists(Carpeta & "FIG" & k & "tpl.dbc")
    k = k + 1
  End While
  Return k
End Function
#End Region

#Region "Comandos de escritura de datos"

''' <summary>
''' Crea un array de bytes el cual contiene la información juntada de los componentes
''' </summary>
''' <param name="Componentes">Array de estructura de componentes Sample que se usa para así replicar los grupos de Bytes</param>
''' <param name="Perimetro">Cantidad maxima de puntos</param>
''' <returns>Un array de bytes con la información (byte())</returns>
Friend Function BuildTableBytes(ByVal Componentes() As Sample, ByVal Perimetro As Int16, ByVal PCs As ByteFlags) As Byte()
  ' Each sample gets a slot of Perimetro * 4 bytes, and an empty Componentes gives an empty array.
  ' Fields go in a fixed order: timestamp, BarTime if HasTime, OpenPrice if HasOpen, HighPrice if
  ' HasHigh, LowPrice if HasLow, ClosePrice, Volume, then Amount if HasAmount. Reordering the
  ' blocks changes that layout. Perimetro must be at least
  ' 3 plus the number of those flags that are set, or a sample spills into the next slot or past
  ' the end; with only HasTime and HasAmount set, that is 5.
  Dim b(0 To (Componentes.Length * Perimetro * 4) - 1) As Byte
  Dim bAux As Integer = 0 'debe seguir su curso.
  Dim indice As Integer = 0
  For indice = 0 To Componentes.Length - 1
    Dim os(0 To 3) As Byte
    'Punto X Requerido siempre
    os = EncodeMbfDate(Componentes(indice).Timestamp)
    Array.Copy(os, 0, b, indice * Perimetro * 4, 4)
    ' bAux is the byte offset inside the current slot; it is reset to 0 after each sample.
    bAux = bAux + 4
    'Punto Y
    If PCs.HasTime Then
      os = EncodeMbfSingle(Componentes(indice).BarTime)
      Array.Copy(os, 0, b, indice * Perimetro * 4 + bAux, 4)
      bAux = bAux + 4
    End If
    'Punto Z
    If PCs.HasOpen Then
      os = EncodeMbfSingle(Componentes(indice).OpenPrice)
      Array.Copy(os, 0, b, indice * Perimetro * 4 + bAux, 4)
      bAux = bAux + 4
    End If
    'Punto T
    If PCs.HasHigh Then
      os = EncodeMbfSingle(Componentes(indice).HighPrice)
      Array.Copy(os, 0, b, indice * Perimetro * 4 + bAux, 4)
      bAux = bAux + 4
    End If
    'Punto Angulo
    If PCs.HasLow Then
      os = EncodeMbfSingle(Componentes(indice).LowPrice)
      Array.Copy(os, 0, b, indice * Perimetro * 4 + bAux, 4)
      bAux = bAux + 4
    End If
    'Punto Ancho
    os = EncodeMbfSingle(Componentes(indice).ClosePrice)
    Array.Copy(os, 0, b, indice * Perimetro * 4 + bAux, 4)
    bAux = bAux + 4
    'Punto Longitud
    os = EncodeMbfSingle(Componentes(indice).Volume)
    Array.Copy(os, 0, b, indice * Perimetro * 4 + bAux, 4)
    bAux = bAux + 4
    If PCs.HasAmount Then
      ' Zero is written as four zero bytes, as EncodeMbfSingle also gives it, and ReadMbfSingle
      ' reads them back as 0.
      If Componentes(indice).Amount = 0 Then
        Dim bb(0 To 3) As Byte
        'Se requiere hacer uso del formato NULL []( )
        bb(0) = &H0 : bb(1) = &H0 : bb(2) = &H0 : bb(3) = &H0
        Array.Copy(bb, 0, b, indice * Perimetro * 4 + bAux, 4)
      Else
        os = EncodeMbfSingle(Componentes(indice).Amount)
        Array.Copy(os, 0, b, indice * Perimetro * 4 + bAux, 4)
      End If

    End If
    bAux = 0
  Next
  Return b
End Function
#End Region

End Module
