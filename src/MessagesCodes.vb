''' <summary>
''' Catalogue of user messages keyed by code. Codes are strings, so "1" and "01" are different keys:
''' "00" through "99" keep two digits and later codes have three.
''' </summary>
Public Class MessagesCodes
    ''' <summary>
    ''' Holds the one catalogue shared by every caller in the process. It stays Nothing until the
    ''' first ReturnMessage call fills it, and nothing in this class ever clears or replaces it
    ''' afterwards. After it is assigned, this class only reads it, through ContainsKey and the
    ''' indexer, and never adds or removes entries. Lookups use the dictionary's default ordinal,
    ''' case-sensitive string comparison, so a code with surrounding spaces such as " 02" does not
    ''' match "02" and comes back unchanged as text.
    ''' </summary>
    Private Shared dictionaryMessages As Dictionary(Of String, String)
    ''' <summary>
    ''' Serves only as the lock target for the lazy load in ReturnMessage. It is private, so no code
    ''' outside this class can lock it and hold up the first load. The shared field initializer runs
    ''' before any shared member of the class, so the object already exists when SyncLock uses it;
    ''' SyncLock throws on a Nothing target.
    ''' </summary>
    Private Shared classLocker As New Object

    ''' <summary>
    ''' Returns the catalogue text for cod with args filled in. When the code is not listed, cod
    ''' itself is returned and args are ignored, so callers can pass free text in place of a code.
    ''' </summary>
    Public Shared Function ReturnMessage(ByVal cod As String, ByVal ParamArray args() As Object) As String

        ' Double-checked lazy load. The outer test skips the lock once the catalogue is loaded.
        ' The inner test stops a second thread from rebuilding it after waiting on the lock.
        If dictionaryMessages Is Nothing Then
            ' A thread that finds the field empty while another thread is building the catalogue
            ' waits here until that build ends. SyncLock releases the lock even when
            ' GetAllMessages throws, so a failed build does not block waiting threads. Each
            ' waiting thread then sees the field still Nothing and tries the build itself.
            SyncLock classLocker
                If dictionaryMessages Is Nothing Then
                    ' The field is assigned only after the whole dictionary is built, so an
                    ' unlocked reader sees either Nothing or the complete catalogue. If building
                    ' throws, for example on a duplicate key, the field stays Nothing and the next
                    ' call tries again.
                    dictionaryMessages = GetAllMessages()
                End If
            End SyncLock
        End If

        ' A cod of Nothing makes ContainsKey throw ArgumentNullException instead of reaching the
        ' fallback branch. When no args are passed, the ParamArray is an empty array. That works
        ' for codes whose text has no placeholders, such as "00" or "46". Arguments are formatted
        ' with the current culture because no format provider is given, so a Date passed to "105"
        ' or a decimal passed to "121" is written in the local style. The fallback branch never
        ' passes cod to String.Format, so free text that contains braces does not raise
        ' FormatException.
        If dictionaryMessages.ContainsKey(cod) Then
            ' String.Format throws FormatException when a placeholder index has no matching
            ' argument; code "01", for example, needs two arguments. Extra arguments are ignored.
            ' Example: ReturnMessage("02", 5) gives "El número de ítem indicado en la línea número
            ' '5' no existe."
            Return String.Format(dictionaryMessages(cod), args)
        Else
            ' Unknown codes come back unchanged as text. This includes
            ' InteliSIMException.codErrorNotExpected ("999"), which has no entry here.
            Return cod
        End If

    End Function

    ''' <summary>
    ''' Builds a new dictionary on every call. ReturnMessage calls it once and keeps the result.
    ''' </summary>
    Private Shared Function GetAllMessages() As Dictionary(Of String, String)
        ' Keys must stay unique, because a repeated key makes this initializer throw
        ' ArgumentException and then no message can be read. {0} is mostly the input line number,
        ' but not always: in 45 and 159 the line number is {1}, and in 72, 96–106 and 110–115 {0}
        ' is the reported value or item. In codes 01, 10, 15, 32, 37, 41, 130, 138, 144 and 155,
        ' the second argument is inserted twice before "Formato" and twice before "Separador".
        ' Code 161 puts {2} before "Formato" and {1}{2} before "Separador", so it needs three
        ' arguments, as does 162. Codes 21, 33, 34, 65, 105 and 160 take a second value inside the
        ' sentence. Limits written in the texts, such as 0 to 100 in 07, 12 whole digits and 2
        ' decimals in 09, and the percentage caps in 110–115, are only wording; this class formats
        ' text and checks none of them.
        Return New Dictionary(Of String, String)() From {
            {"00", "Proceso terminado exitosamente."},
            {"01", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número de Item, Código Concepto, Porcentaje, Base imponible, Código Obligación, Código Motivo {1}{1}Separador:TAB o Espacio."},
            {"02", "El número de ítem indicado en la línea número '{0}' no existe."},
            {"03", "El código de concepto indicado en la línea número '{0}' no existe."},
            {"04", "El código de obligación indicado en la línea número '{0}' no existe."},
            {"05", "El código de motivo indicado en la línea número '{0}' no existe."},
            {"06", "El porcentaje indicado en la línea número '{0}' no es valor numérico."},
            {"07", "El porcentaje indicado en la línea número '{0}' debe estar comprendido entre 0 y 100."},
            {"08", "La base imponible indicada en la línea número '{0}' no es valor numérico."},
            {"09", "La base imponible indicada en la línea número '{0}' debe ser 12 enteros y 2 decimales."},
            {"10", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número de Item, Código Concepto, Valor, Item Doc. Exportacion {1}{1}Separador:TAB o Espacio"},
            {"11", "El número de ítem indicado en la línea número '{0}' se encuentra repetido."},
            {"12", "El valor indicado en la línea número '{0}' debe tener un máximo de 40 dígitos."},
            {"13", "El Item Doc. Exportación indicado en la línea número '{0}' no es valor numérico."},
            {"14", "El Item Doc. Exportación indicado en la línea número '{0}' debe ser 12 enteros."},
            {"15", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Item Declaración, Declaración, Número de Item, Número de SubItem, Posición Arancelaria, Cantidad a Cancelar, Certificado Proc. Prod., Número de Orden, Fact. Ponderación. {1}{1}Separador:TAB o Espacio"},
            {"16", "La destinación indicada en la línea número '{0}' no tiene el formato correcto."},
            {"17", "Debe indicar un número de Item en la línea número '{0}'."},
            {"18", "El número de Item indicado en la línea número '{0}' no es correcto."},
            {"19", "Debe indicar un número de Subítem en la línea número '{0}'."},
            {"20", "El número de Subítem indicado en la línea número '{0}' no es correcto."},
            {"21", "La posición arancelaria indicada en la línea número '{0}' no es correcta. {1}"},
            {"22", "Debe indicar una Cantidad a Cancelar en la línea número '{0}'."},
            {"23", "La Cantidad a Cancelar indicada en la línea número '{0}' no es valor numérico."},
            {"24", "Para la Cantidad a Cancelar indicada en la línea número '{0}' solo se permiten 14 enteros y 6 decimales."},
            {"25", "La Cantidad a Cancelar indicada en la línea número '{0}' debe ser mayor a 0 (Cero)."},
            {"26", "El Cert. Proc. Prod. indicado en la línea número '{0}' no debe ser mayor a 50 caracteres."},
            {"27", "Para el Número de Orden indicado en la línea número '{0}' solo se permiten 2 enteros."},
            {"28", "El valor de Fact. Ponderación indicado en la línea número '{0}' debe ser mayor a 0 y menor o igual a 100."},
            {"29", "La línea de Cancelación número '{0}' se encuentra repetida."},
            {"30", "El número de factura indicado en la línea número '{0}' no debe ser mayor a 30 caracteres."},
            {"31", "El número de factura indicado en la línea número '{0}' se encuentra repetido."},
            {"32", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número de Item, Código Dato Complementario, Valor{1}{1}Separador:TAB"},
            {"33", "El valor indicado en la línea número '{0}' no tiene el formato correcto ({1})."},
            {"34", "El valor indicado en la línea número '{0}' no debe ser mayor a {1} caracteres."},
            {"35", "El número de provisorio '{0}' no existe."},
            {"36", "El valor indicado en la línea número '{0}' debe ser >= 01/01/1800 y <= 31/12/3000."},
            {"37", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número de Item, Valor {1}{1}Separador:TAB o Espacio"},
            {"38", "El monto de ajuste a incluir indicado en la línea número '{0}' no es valor numérico."},
            {"39", "Para el monto de ajuste a incluir indicado en la línea número '{0}' solo se permiten 16 enteros y 2 decimales."},
            {"40", "El monto de ajuste a incluir en la línea número '{0}' debe ser mayor o igual a 0 (Cero)."},
            {"41", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número de Item, Peso {1}{1}Separador:TAB o Espacio"},
            {"42", "El Peso Neto indicado en la línea número '{0}' no es valor numérico."},
            {"43", "Para el Peso Neto indicado en la línea número '{0}' solo se permiten 18 enteros y 4 decimales."},
            {"44", "El Peso Neto indicado en la línea número '{0}' debe ser mayor a 0 (Cero)."},
            {"45", "El número de ítem {0} indicado en la línea número '{1}' tiene Unidad Declarada = Kilos, no es posible la actualización de su Peso Neto."},
            {"46", "Debe informar al menos un certificado de origen para procesar."},
            {"47", "Debe informar al menos una liquidación para procesar."},
            {"48", "Debe informar al menos una cancelación para procesar."},
            {"49", "Debe informar al menos una factura para procesar."},
            {"50", "Debe informar al menos un dato complementario para procesar."},
            {"51", "Debe informar al menos un ajuste a incluir/deducir para procesar."},
            {"52", "Debe informar al menos un peso neto para procesar."},
            {"53", "El código de tipo de ajuste debe ser igual a D (Deducir) o I (Incluir)."},
            {"54", "El archivo '{0}' no existe."},
            {"55", "Error al procesar el archivo '{0}'."},
            {"56", "El Kit MARIA no se encuentra en ejecución."},
            {"57", "Primero debe loguearse al Kit MARIA."},
            {"58", "Debe seleccionar una declaración en el Kit MARIA."},
            {"59", "No debe encontrarse seleccionada una declaración en el Kit MARIA."},
            {"60", "No hay provisorios registrados para la Aduana de conexión."},
            {"61", "Se produjo un error al abrir la ventana de selección de declaración en el KIT."},
            {"62", "Se produjo un error al abrir el formulario. Intente ejecutar nuevamente la activación del inteliSIM."},
            {"63", "Se produjo un error al validar el producto. Cierre el Kit MARIA y reintente la activación."},
            {"64", "No cuenta con la impresora para generar PDF instalada."},
            {"65", "Se recibió el error '{0}' al conectarse a la Aduana {1}"},
            {"66", "Se produjo un error al conectar al usuario"},
            {"67", "Se produjo un error al abrir la ventana de ingresos brutos en el KIT."},
            {"68", "Se produjo un error al abrir la ventana de bultos en el KIT."},
            {"69", "Se produjo un error al obtener la información del listview"},
            {"70", "No se pudo seleccionar la declaración indicada."},
            {"71", "Se produjo un error al Validar la carátula."},
            {"72", "Se está trabajando con la declaración ({0}), ésta no está seleccionada en el KIT."},
            {"73", "No se pudo desconectar al Usuario."},
            {"74", "Ventana con título '{0}' no encontrada."},
            {"75", "No debe encontrarse logueado al Kit MARIA."},
            {"76", "Se produjo un error al abrir la ventana de carga de archivos en el Kit MARIA."},
            {"77", "Se produjo un error al abrir la ventana de Validación Total en el KIT."},
            {"78", "La suma de las Cantidades declaradas en los ítems con unidad declarada en Kilos es mayor o igual al Peso a prorratear, por lo tanto, no puede realizarse el prorrateo"},
            {"79", "Nótese que al ítem {0} se le asignó valor 0, por favor ajustar manualmente los pesos netos"},
            {"80", "Al aplicar el ajuste indicado algunos ítems resultan con FOB negativo, por lo tanto, no puede realizarse el ajuste"},
            {"81", "Al aplicar el ajuste indicado algunos subítems resultan con FOB negativo, por lo tanto, no puede realizarse el ajuste"},
            {"82", "Se finalizaron los procesos pendientes."},
            {"83", "Formato erróneo. ( Para MERCOSUR debe ser 9999.99.99.999X )."},
            {"84", "Dígito verificador incorrecto"},
            {"85", "No se encuentra seteado el directorio de salida para los provisorios."},
            {"86", "No se encuentra seteado el directorio de salida para los oficializaciones."},
            {"87", "Se produjo un error al obtener los perfiles creados en el pdfCreator."},
            {"88", "Usted no cuenta con un perfil para exportar los archivos del Maria"},
            {"89", "Aduana del identificador distinta a la aduana de conexión."},
            {"90", "Debe encontrarse logueado al Kit MARIA."},
            {"91", "Se produjo un error al descargar el archivo."},
            {"92", "Debe abrir la ventana Consulta de Declaraciones Oficializadas en el Kit MARIA, y seleccionar la declaración a partir de la cual desea generar un provisorio."},
            {"93", "Primero debe seleccionar una declaración en la Consulta de declaraciones en el Kit MARIA"},
            {"94", "No hay datos para la consulta realizada!"},
            {"95", "El número de provisorio '{0}' informado no debe ser una SEDI."},
            {"96", "El cuit despachante '{0}' informado es inválido."},
            {"97", "El cuit importador '{0}' informado es inválido."},
            {"98", "La declaración '{0}' informada es invalida."},
            {"99", "La calle '{0}' informada es invalida."},
            {"100", "El número de puerta '{0}' informado es invalido."},
            {"101", "La localidad '{0}' informada es invalida."},
            {"102", "El teléfono '{0}' informado es invalido."},
            {"103", "La hora '{0}' informada es invalida."},
            {"104", "La observación '{0}' informada es invalida."},
            {"105", "La fecha '{0}' informada no puede ser menor a '{1}'."},
            {"106", "La fecha '{0}' informada es invalida."},
            {"107", "No deben encontrarse ventanas abiertas en el Kit Maria."},
            {"108", "El código de dato complementario indicado en la línea número '{0}' no existe."},
            {"109", "El ajuste a deducir indicado en la línea número '{0}' no puede ser mayor que el Monto FOB + ajuste a incluir para el ítem."},
            {"110", "Para el Item {0}, el porcentaje del concepto 010 (DERECHOS IMPORTACION) es > 35%"},
            {"111", "Para el Item {0}, el porcentaje del concepto 011 (TASA DE ESTADISTICA) es > 3%"},
            {"112", "Para el Item {0}, el porcentaje del concepto 424 (IMP. A LAS GANANCIAS) es > 6%"},
            {"113", "Para el Item {0}, el porcentaje del concepto 900 (INGRESOS BRUTOS) es > 3%"},
            {"114", "Para el Item {0}, el porcentaje del concepto 415 (I.V.A.) es > 21%"},
            {"115", "Para el Item {0}, el porcentaje del concepto 422 (IVA ADICIONAL INSCR.) es > 20%"},
            {"116", "No cuenta con un token disponible. Por favor reintete pasados unos segundos."},
            {"117", "Los valores obtenidos en el prorrateo están por debajo del mínimo aceptable, debe resolverse en forma manual."},
            {"118", "Debe ingresar un token."},
            {"119", "El provisorio seleccionado no cuenta con ítems que contengan posiciones que requieran estampillas."},
            {"120", "La cantidad estadística del ítem {0} es Kilos y el item tiene subítems, no es posible modificar el kilo del ítem, debe actualizarse la cantidad estadística de cada subítem."},
            {"121", "El valor '{0}' indicado en X es inválido. Debe ser un número entre 1 y 9999."},
            {"122", "El valor '{0}' indicado en Y es inválido. Debe ser un número entre 1 y 9999."},
            {"123", "El token '{0}' se encuentra repetido."},
            {"124", "No cuenta con un token disponible. Es necesario registrar una nueva lista de tokens en la aplicación."},
            {"125", "Robotik no instalado."},
            {"126", "No cuenta con perfiles guardados del Robotik para asignarles a las declaraciones."},
            {"127", "La validación aun se encuentra en ejecución."},
            {"128", "El archivo '{0}' no contiene el formato requerido."},
            {"129", "Debe seleccionar un Rol."},
            {"130", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número Hoja de Valor, Código Concepto, Importe{1}{1}Separador:TAB."},
            {"131", "El número de Hoja de Valor indicado en la línea número '{0}' debe ser un valor numérico."},
            {"132", "El número de Hoja de Valor indicado en la línea número '{0}' debe ser mayor a 0."},
            {"133", "El número de Hoja de Valor indicado en la línea número '{0}' no existe."},
            {"134", "El codigo de concepto indicado en la línea número '{0}' no existe."},
            {"135", "El codigo de concepto indicado en la línea número '{0}' debe ser un valor númerico."},
            {"136", "Para el importe del concepto indicado en la línea número '{0}' solo se permiten 13 enteros y 2 decimales."},
            {"137", "El codigo de concepto indicado en la línea número '{0}' ya fue ingresado."},
            {"138", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número Hoja de Valor, Número de Factura, Fecha Factura, Descuentos{1}{1}Separador:TAB."},
            {"139", "La factura indicada en la línea número '{0}' no existe."},
            {"140", "La fecha de factura indicada en la línea número '{0}' debe ser una fecha."},
            {"141", "El valor indicado en la línea número '{0}' debe ser S o N."},
            {"142", "El número de factura indicado en la línea número '{0}' ya fue ingresado."},
            {"143", "La fecha de factura indicada en la línea número '{0}' no puede ser mayor que la fecha de oficialización."},
            {"144", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número Hoja de Valor, Nombre de Vendedor, Domicilio Vendedor, Nivel Vendedor, Condición de Venta{1}{1}Separador:TAB."},
            {"145", "El número de Hoja de Valor indicado en la línea número '{0}' ya fue informado."},
            {"146", "El nombre del vendedor indicado en la línea número '{0}' no es valido."},
            {"147", "El domicilio del vendedor indicado en la línea número '{0}' no es valido."},
            {"148", "El nivel del vendedor indicado en la línea número '{0}' no existe."},
            {"149", "La condición de venta indicada en la línea número '{0}' no existe."},
            {"150", "Se debe informar un vendedor para cada una de las hoja de valor cargadas."},
            {"151", "La condición de venta indicada en la línea {0} no puede ser distinta a la informada en el despacho."},
            {"152", "Debe seleccionar un Cuit de Conexión."},
            {"153", "El vendedor y la condición de venta indicados en la línea número '{0}' ya fueron informados."},
            {"154", "Debe seleccionar un tipo de sesión para la Conexión."},
            {"155", "La línea número '{0}' no tiene el formato correcto.{1}{1}Formato: Número de Item, Código de Documento, Presencia, Valor{1}{1}Separador:TAB"},
            {"156", "El código de documento indicado en la línea número '{0}' no existe."},
            {"157", "El valor indicado en la línea número '{0}' debe tener un máximo de 39 dígitos."},
            {"158", "El código de sufijo indicado en la línea número '{0}' no existe."},
            {"159", "El valor de sufijo '{0}' indicado en la línea número '{1}' no existe entre las posibles opciones."},
            {"160", "La línea número '{0}', El ítem {1} tiene registrado subitems para el despacho, debe informarse 1 subitem"},
            {"161", "La línea número '{0}' no tiene el formato correcto.{2}Formato: Número de Item, SubItem(opcional), Monto FOB {1}{2}, Separador:TAB o Espacio"},
            {"162", "La línea número '{0}', El ítem {1} no tiene registrado el subitem {2}"}
        }
    End Function

End Class
