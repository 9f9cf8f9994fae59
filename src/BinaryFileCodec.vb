Imports System.IO

''' <summary>
''' Converts between .NET values and the fixed byte layouts of the store. It handles MBF singles,
''' dates packed as (year - 1900) * 10000 + month * 100 + day, yyyymmdd integers and
''' one-byte-per-character text.
''' </summary>
Module BinaryFileCodec
#Region "Comandos de Lectura de datos"
''' <summary>
''' Funcion que carga todo el archivo en un array de Bytes
''' </summary>
''' <param name="Archivo">Nombre del archivo que contiene la información</param>
''' <returns>Array de bytes con el contenido del archivo</returns>
Friend Function LoadFileBytes(ByVal Archivo As String) As Byte()
  Dim bMatriz() As Byte
  Try
    ' Any read error is shown in a message box and Nothing is returned instead of an exception, so
    ' callers must check for Nothing before indexing.
    bMatriz = File.ReadAllBytes(Archivo)
  Catch ex As Exception
    MessageBox.Show(StringResources.LookupString(1014496161) & ex.ToString)
    bMatriz = Nothing
  End Try
  Return bMatriz
End Function
''' <summary>
''' Función que convierte datos de tipo Single (4-bytes) guardados en formato MBF
''' </summary>
''' <param name="bMatriz">El conjunto de bytes con 1 float por cada 4 bytes</param>
''' <param name="iPosicion">Indica la posicion que le corresponde en el arreglo</param>
''' <returns>Single (o Float de 4 bytes)</returns>
Friend Function ReadMbfSingle(ByRef bMatriz() As Byte, ByRef iPosicion As Integer) As Single
  ' Decodes a Microsoft Binary Format single from the four bytes at iPosicion; the array must
  ' reach iPosicion + 3.
  Dim d0 As Single
  Dim d1 As Single
  Dim d2 As Single
  Dim d3 As Single
  Dim EnteroLargo As Int64
  Dim Signo As Int64
  Dim Exponente As Int64
  Dim Mantisa As Int64
  Dim Multiplicador As Single
  Dim flotante As Single
  'Obtener los cuatro octetos
  d0 = Convert.ToSingle(bMatriz(iPosicion) And 255)
  d1 = Convert.ToSingle(bMatriz(iPosicion + 1) And 255)
  d2 = Convert.ToSingle(bMatriz(iPosicion + 2) And 255)
  d3 = Convert.ToSingle(bMatriz(iPosicion + 3) And 255)
  'armar el entero
  EnteroLargo = (CLng(d3) << 24) Or (CLng(d2) << 16) Or (CLng(d1) << 8) Or CLng(d0)
  'obtener componentes internos del real (mantisa, exponente y signo)
  Mantisa = EnteroLargo And &H7FFFFF
  ' The exponent byte is biased so that value = 1.mantissa * 2^(exp - 129); the - 2 here and the -
  ' 150 below add up to that. Bytes 00 00 00 81 give &H800000 * 2^(127 - 150) = 1.0.
  Exponente = ((EnteroLargo >> 24) And &HFF) - 2
  ' The sign is the top bit of the third byte, not the top bit of the word as in IEEE.
  Signo = (EnteroLargo >> 16) And &H80

  'obtener el signo
  If Signo = 0 Then
    Multiplicador = 1
  Else
    Multiplicador = -1
  End If
  ' Four zero bytes mean 0; without this test the implied leading bit would turn them into a tiny
  ' nonzero value.
  If d0 = 0 And d1 = 0 And d2 = 0 And d3 = 0 Then
    flotante = 0
  Else
    ' Or &H800000 restores the leading 1 that the format does not store.
    flotante = Multiplicador * (Mantisa Or &H800000) * (2 ^ (Exponente - 150))
  End If
  'Retornar valor de 4-bytes
  Return flotante
End Function
''' <summary>
''' Funcion que se encarga de convertir DosDate en Date de Windows
''' </summary>
''' <param name="fecha">DosDate convertido a Single (flotante de 4 Bytes)</param>
''' <returns>Date (de Windows)</returns>
''' <remarks>En los DBC solamente funciona con Single, convertirlo al formato adecuado antes de llamar!</remarks>
Friend Function DateFromPackedFloat(ByRef fecha As Single) As DateTime
  ' Unpacks (year - 1900) * 10000 + month * 100 + day. For example 2015-03-24 is 1150324, which a
  ' Single holds exactly because it is below 2^24.
  Dim d, m As Int64
  Dim a As Int16
  Dim x As Int64
  'Descomprimir DosDate a Fecha
  x = CType(fecha, Int64)
  'REAL a fecha, conversion de cifras
  If x > 0 Then
    d = x Mod 100
    ' The / is floating division and the assignment rounds to the nearest integer. The result
    ' stays exact because day <= 31 and month <= 12 keep the fraction below .5.
    x = x / 100
    m = x Mod 100
    x = x / 100
    a = 1900 + x
  Else
    'es una fecha negativa, muy anterior a 1900, es decir, expresa fechas menores a HOY
    x = 1000000 + x   'mediante suma se evita el cambio de un resultado del signo negativo
    ' Adding 1000000 above leaves month and day as the last four digits. This holds only while the
    ' packed value is above -1000000, that is years 1800 to 1899. For 1899-12-31, -8769 becomes
    ' 991231, giving day 31 and month 12.
    d = x Mod 100     'se sigue por el mismo camino, aunque esta vez en sentido inverso
    x = x / 100
    m = x Mod 100
    x = CType(fecha, Int64)   'reasignamos un valor negativo (otros hubiesen copiado el valor absoluto, no es mi estilo)
    ' Here the rounding carries the year down: -8769 / 100 rounds to -88, then -88 / 100 rounds to
    ' -1, so the year is 1899.
    x = x / 100
    x = x / 100               'ya que la calcular la fraccion decimal (Negado ya que es negativo) solamente trae el año
    a = 1900 + x              'hacemos justamente lo mismo que hacemos arriba, SOLAMENTE ALTERAMOS EL SIGNO "+= -"
  End If
  ' A zero value takes the negative branch with day and month 0, so the constructor fails and the
  ' rethrown exception shows the three parts.
  Try
    Return New DateTime(a, m, d)
  Catch ex As Exception
    Throw New Exception(StringResources.LookupString(1014496188) & a.ToString & StringResources.LookupString(1014485520) & m.ToString & StringResources.LookupString(1014485520) & d.ToString)
  End Try
End Function
''' <summary>
''' Funcion que obtiene un SHORT LE desde un offset
''' </summary>
''' <param name="bMatriz">El conjunto de Bytes a evaluar</param>
''' <param name="iOffset">Offset final del numero codificado en LittleEndian</param>
''' <returns>Numero (SHORT) con los dos Bytes utlizados</returns>
Friend Function ReadInt16AtOffset(ByRef bMatriz() As Byte, ByRef iOffset As Long) As Integer
  ' Reads the low byte at iOffset and the high byte at iOffset + 1; bytes 34 12 give &H1234.
  Dim VALOR As Integer
  Dim LSB As Object
  Dim MSB As Int16
  MSB = bMatriz(iOffset + 1) : LSB = bMatriz(iOffset)
  VALOR = (MSB << 8) Or LSB
  Return VALOR
End Function
''' <summary>
''' Funcion que obtiene un String de un array de bytes
''' </summary>
Friend Function ReadPaddedString(ByRef bMatriz() As Byte, ByRef iOffset As Integer, ByRef iLen As Integer) As String
  ' Reads the iLen + 1 bytes from iOffset to iOffset + iLen. It walks backwards and prepends, so
  ' the text keeps its order. Zero bytes are skipped wherever they occur, and Trim removes outer
  ' spaces.
  Dim sAux As String = String.Empty
  While (iLen + 1) > 0
    If bMatriz(iOffset + iLen) <> 0 Then
      'en teoria se deben invertir los valores
      sAux = Chr(bMatriz(iOffset + iLen)) & sAux
    End If
    ' iLen is ByRef, so the caller's variable ends at -1 after the loop.
    iLen = iLen - 1
  End While
  Dim sFinal As String = Trim(sAux)
  Return sFinal
End Function
''' <summary>
''' Función que decodifica un dosdate codificado en Single (en formato Little-Endian) y lo retorna en time_t (Date_Serial de Si mismo)
''' </summary>
''' <param name="bMatriz">Array de bytes a evaluar</param>
''' <param name="iOffset">Ofset donde comienzan los Bytes que se evaluarán</param>
''' <returns>Conversión time_t - Date_serial</returns>
Friend Function ReadPackedDate(ByRef bMatriz() As Byte, ByRef iOffset As Int16) As Date
  ' The four bytes are MBF, not IEEE; ReadSingle reads the plain format.
  Return DateFromFloat(ReadMbfSingle(bMatriz, iOffset))
End Function
''' <summary>
''' Decodifica un puntero convertido de SNGL (Single) en TIME_T (Date_Serial) en formato de Windows
''' </summary>
''' <param name="fecha">Fecha codificada en Single</param>
''' <remarks>En los DBC solamente funciona con Single, convertirlo al formato adecuado antes de llamar!</remarks>
Friend Function DateFromFloat(ByRef fecha As Single) As DateTime
  ' Same unpacking as DateFromPackedFloat, with the same rounding and the same year range for
  ' negative values.
  Dim d, m As Int64
  Dim a As Int16
  Dim x As Int64
  ' Assigning the Single to Int64 rounds to the nearest integer.
  x = fecha
  'REAL a fecha, conversion de cifras
  If x > 0 Then
    d = x Mod 100
    x = x / 100
    m = x Mod 100
    x = x / 100
    a = 1900 + x
  Else
    'es una fecha negativa, muy anterior a 1900, es decir, expresa fechas menores a HOY
    x = 1000000 + x   'mediante suma se evita el cambio de un resultado del signo negativo
    d = x Mod 100     'se sigue por el mismo camino, aunque esta vez en sentido inverso
    x = x / 100
    m = x Mod 100
    x = fecha         'reasignamos un valor negativo (otros hubiesen copiado el valor absoluto, no es mi estilo)
    x = x / 100
    x = x / 100       'ya que la calcular la fraccion decimal (Negado ya que es negativo) solamente trae el año
    a = 1900 + x      'hacemos justamente lo mismo que hacemos arriba, SOLAMENTE ALTERAMOS EL SIGNO "+= -"
  End If

  ' An invalid day or month raises the DateTime constructor's exception unwrapped, unlike
  ' DateFromPackedFloat.
  Return New DateTime(a, m, d)
End Function
''' <summary>
''' Funcion que convierte datos de tipo Single (4-bytes)
''' </summary>
''' <param name="bMatriz">El conjunto de bytes con 1 float por cada 4 bytes</param>
''' <param name="iPosicion">Indica la posicion que le corresponde en el arreglo</param>
''' <returns>Single (o Float de 4 bytes)</returns>
Friend Function ReadSingle(ByRef bMatriz() As Byte, ByRef iPosicion As Integer) As Single
  Dim bTemporal() As Byte
  Dim fTemporal As Single
  ReDim bTemporal(0 To 3)
  ' Each byte passes through unchanged. BitConverter then reads a plain IEEE single in machine
  ' byte order, which is little-endian on x86 and x64.
  bTemporal(0) = CByte(Convert.ToSingle(bMatriz(iPosicion) And 255))
  bTemporal(1) = CByte(Convert.ToSingle(bMatriz(iPosicion + 1) And 255))
  bTemporal(2) = CByte(Convert.ToSingle(bMatriz(iPosicion + 2) And 255))
  bTemporal(3) = CByte(Convert.ToSingle(bMatriz(iPosicion + 3) And 255))
  'funcion interna del framework .net. 1,3 y posiblemente 4.x
  fTemporal = BitConverter.ToSingle(bTemporal, 0)
  Return fTemporal
End Function
''' <summary>
''' FUNCION QUE RETORNA UNA FECHA EN FORMATO DATETIME
''' A DPARTIR DEL FORMATO DOSDATE QUE LLEGUE EN SINGLE
''' </summary>
''' <param name="bMatriz">El Array de Bytes que contienen la Información</param>
''' <param name="iOffset">Posición donde se ubica el valor que se consultará</param>
''' <returns>La Fecha Optimizada y convertida en el formato nativo de Windows</returns>
Friend Function ReadDateFromBytes(ByRef bMatriz() As Byte, ByRef iOffset As Integer) As Date
  Dim f0 As Single, f1 As Single, f2 As Single, f3 As Single
  Dim Longo As Int64
  Dim d, m As Int64
  Dim a As Int16
  Dim x As Int64
  'Obtener los cuatro octetos
  f0 = Convert.ToSingle(bMatriz(iOffset) And 255)
  f1 = Convert.ToSingle(bMatriz(iOffset + 1) And 255)
  f2 = Convert.ToSingle(bMatriz(iOffset + 2) And 255)
  f3 = Convert.ToSingle(bMatriz(iOffset + 3) And 255)
  'armar el entero
  Longo = (CLng(f3) << 24) Or (CLng(f2) << 16) Or (CLng(f1) << 8) Or CLng(f0)
  ' The four bytes hold a plain little-endian integer yyyymmdd with the full year, the layout
  ' EncodeYyyymmdd writes. For example 20150324 gives day 24, month 3 and year 2015. The divisions
  ' round as in DateFromPackedFloat and stay exact for the same reason.
  x = Longo
  'entero a fecha, conversion de cifras
  d = x Mod 100
  x = x / 100
  m = x Mod 100
  x = x / 100
  a = CShort(x)
  Return New Date(a, m, d)
End Function

''' <summary>
''' Writes the packed date as an MBF single that ReadMbfSingle and DateFromFloat read back.
''' </summary>
Friend Function EncodeMbfDate(ByRef fecha As Date) As Byte()
  Dim bBytes(0 To 3) As Byte 'es más cómodo así
  'primer paso, separar: dia, mes, año,
  Dim dia As Integer = fecha.Day
  Dim mes As Integer = fecha.Month
  Dim anio As Integer = fecha.Year - 1900 'en base 1900
  Dim desplazamiento As Integer
  Dim temporary As Single
  Dim entero_temporal As Integer
  'tomar la cifra entera simplemente
  'almacenar fecha como DosDate(Dia) + (Mes*100) + (AñoDesde1900*10000)
  temporary = Convert.ToSingle(anio) * 10000 + Convert.ToSingle(mes) * 100 + Convert.ToSingle(dia)
  'pasar a 1 entero de 4
  Dim bits_fecha As Int32 = System.BitConverter.ToInt32(BitConverter.GetBytes(temporary), 0)
  'aqui se han metido fuertes influencias ya que no queria tantos Shift Right
  'obtener exponente
  entero_temporal = bits_fecha >> 16  'significa "Traes los dos ultimos octetos"
  'ahora ver cuanto le falta a ese número para que el primer bit, del primer octeto, sea 1, y que el bit siguiente no sea 1
  desplazamiento = ((entero_temporal << 1) And &HFF00) + 512 'esto es para que sume 2 (Desplazamiento de 9 bits)
  'a ver, ahora finalmente desplazamos #dia veces el numero
  entero_temporal = (entero_temporal And 127) Or ((entero_temporal >> 8) And 128)
  ' The IEEE exponent moves to the top byte with 2 added, taking bias 127 to 129. The sign moves
  ' to bit 7 of the third byte, and the low 16 mantissa bits stay. IEEE 1.0, &H3F800000, becomes
  ' bytes 00 00 00 81.
  entero_temporal = entero_temporal Or desplazamiento
  bits_fecha = (bits_fecha And 65535) Or (entero_temporal << 16)
  'si bits fecha tiene algo, y le sumo 1, tambien... Voy a extraer bit a bit con un or 255 esperando que me de el resultado... ESTO SI FUNCIONO no los otros.
  bBytes(0) = Convert.ToByte(bits_fecha And &HFF)
  bBytes(1) = Convert.ToByte((bits_fecha >> 8) And &HFF)
  bBytes(2) = Convert.ToByte((bits_fecha >> 16) And &HFF)
  bBytes(3) = Convert.ToByte((bits_fecha >> 24) And &HFF)
  Return bBytes
End Function

''' <summary>
''' Same packed number as EncodeMbfDate, but left in IEEE form; ReadSingle followed by DateFromFloat
''' reads it back.
''' </summary>
Friend Function EncodeSingleDate(ByRef fecha As Date) As Byte()
  Dim bBytes(0 To 3) As Byte 'es más cómodo así
  'Guardar la fecha en formato DosDate
  Dim dia As Integer = fecha.Day
  Dim mes As Integer = fecha.Month
  Dim anio As Integer = fecha.Year - 1900 'en base 1900
  'almacenar fecha como DosDate(Dia) + (Mes*100) + (AñoDesde1900*10000)
  Dim fecha_rara As Single = Convert.ToSingle(anio) * 10000 + Convert.ToSingle(mes) * 100 + Convert.ToSingle(dia)
  'volverlo en un array de 4 caracteres (BIT a BIT)
  bBytes = BitConverter.GetBytes((fecha_rara))
  Return bBytes
End Function
''' <summary>
''' Funcion que convierte un entero en un array de 4 Bytes (Para concuerdan con DosDate)
''' </summary>
''' <param name="DosDate">El número a convertir</param>
''' <returns>Array de Bytes que concuerda con DosDate</returns>
''' <remarks>Los Single son en PC, en MAC usará Double de 8 Bytes</remarks>
Friend Function EncodeMbfSingle(ByRef DosDate As Single) As Byte()
  Dim bBytes(0 To 3) As Byte 'es más cómodo así
  Dim temporary As Single = DosDate
  Dim entero_temporal As Integer
  ' Zero is four zero bytes, as the reader takes it; the exponent step below would make it nonzero.
  If temporary = 0 Then Return bBytes

  'pasar a 1 entero de 4
  Dim bits_fecha As Int32 = System.BitConverter.ToInt32(BitConverter.GetBytes(temporary), 0)
  'aqui se han metido fuertes influencias ya que no queria tantos Shift Right
  'obtener exponente
  entero_temporal = bits_fecha >> 16  'traes los dos ultimos bytes. ya que un Single es de 4 Bytes (32-bits)
  'ahora ver cuanto le falta a ese número para que el primer bit, del primer octeto, sea 1, y que el bit siguiente no sea 1
  Dim dia As Integer = ((entero_temporal << 1) And &HFF00) + 512 'esto es para que sume 2 (Desplazamiento de 9 bits)
  'a ver, ahora finalmente desplazamos #dia veces el numero
  entero_temporal = (entero_temporal And 127) Or ((entero_temporal >> 8) And 128)
  entero_temporal = entero_temporal Or dia
  bits_fecha = bits_fecha And 65535 Or (entero_temporal << 16)
  'si bits fecha tiene algo, y le sumo 1, tambien... Voy a extraer bit a bit con un or 255 esperando que me de el resultado... ESTO SI FUNCIONO no los otros.
  bBytes(0) = Convert.ToByte(bits_fecha And &HFF)
  bBytes(1) = Convert.ToByte((bits_fecha >> 8) And &HFF)
  bBytes(2) = Convert.ToByte((bits_fecha >> 16) And &HFF)
  bBytes(3) = Convert.ToByte((bits_fecha >> 24) And &HFF)
  Return bBytes
End Function

''' <summary>
''' One byte per character. An empty or Nothing string gives an empty array, and a character above
''' 255 makes Convert.ToByte throw OverflowException.
''' </summary>
Friend Function EncodeAsciiBytes(ByRef cad As String) As Byte()
  Dim i As Integer
  'Crear el array
  Dim baTabla(0 To Len(cad) - 1) As Byte
  'meter los bytes
  For i = 0 To Len(cad) - 1
    baTabla(i) = Convert.ToByte(Convert.ToChar(Mid(cad, i + 1, 1)))
  Next
  Return baTabla
End Function

''' <summary>
''' Funcion que convierte una cadena numérica en 2 Bytes (el más significativo primero)
''' </summary>
''' <param name="CadenaAConvertir">Cadena con el número a convertir</param>
''' <returns>Array de 2 Bytes</returns>
Friend Function EncodeInt16Bytes(ByRef CadenaAConvertir As String) As Byte()
  ' Most significant byte first, the reverse of ReadInt16AtOffset; "258" gives 01 02. CLng throws
  ' on non-numeric text, and only the low 16 bits are kept.
  Dim bTempo As Byte()
  ReDim bTempo(0 To 1)
  bTempo(1) = CByte(CLng(CadenaAConvertir) And 255)
  bTempo(0) = CByte((CLng(CadenaAConvertir) And 65280) >> 8)
  Return bTempo
End Function

Friend Function EncodeYyyymmdd(ByRef entrada As Date) As Byte()
  Dim date_dia, date_mes, date_ano As Integer
  Dim date_serial As Long
  Dim bBytes(0 To 3) As Byte
  date_dia = entrada.Day : date_mes = entrada.Month : date_ano = entrada.Year
  ' Full year, not 1900-based: 2015-03-24 gives 20150324.
  date_serial = Convert.ToInt64(date_ano) * 10000 + Convert.ToInt64(date_mes) * 100 + Convert.ToInt64(date_dia)
  ' BitConverter on a Long returns eight little-endian bytes, not four. Callers copy the first
  ' four, which hold the whole value since yyyymmdd stays below 2^31.
  bBytes = BitConverter.GetBytes(date_serial)
  Return bBytes
End Function
#End Region

End Module
