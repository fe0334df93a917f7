Partial Class FacturaElectronicaVF

    ' Fields the files read and set here but that no file declares.
    Private codigo1258 As Object
    Private codigo1262 As Object
    Private codigo1264 As Object
    Private codigo1265 As Object
    Private codigo1267 As Object
    Private codigo1268 As Object
    Private codigo1269 As Object
    Private codigo1270 As Object
    Private codigo1271 As Object
    Private codigo1276 As Object
    Private codigo1277 As Object
    Private codigo1287 As Object
    Private codigo1288 As Object
    Private codigo1353 As Object
    Private columna1204 As Object
    Private columna1247 As Object
    Private enlace767 As Object
    Private estandar1631 As Object
    Private estandar1634 As Object
    Private estandar1635 As Object
    Private estandar287 As Object
    Private estandar291 As Object
    Private estandar305 As Object
    Private estandar307 As Object
    Private estandar314 As Object
    Private estandar315 As Object
    Private estandar32 As Object
    Private estandar402 As Object
    Private etiqueta2207 As Object
    Private etiqueta2209 As Object
    Private etiqueta2210 As Object
    Private formato642 As Object
    Private formato643 As Object
    Private prefijo1149 As Object
    Private prefijo1171 As Object
    Private prefijo1272 As Object
    Private prefijo1274 As Object
    Private prefijo1278 As Object
    Private prefijo1280 As Object
    Private prefijo1282 As Object
    Private prefijo1291 As Object
    Private prefijo1315 As Object
    Private prefijo1316 As Object
    Private prefijo1359 As Object
    Private prefijo1360 As Object
    Private prefijo1361 As Object
    Private prefijo1362 As Object
    Private prefijo1364 As Object
    Private prefijo1366 As Object
    Private prefijo1368 As Object
    Private prefijo1370 As Object
    Private prefijo1379 As Object
    Private prefijo1382 As Object
    Private prefijo1388 As Object
    Private prefijo1390 As Object
    Private prefijo1391 As Object
    Private prefijo1392 As Object
    Private prefijo1394 As Object
    Private prefijo1395 As Object
    Private prefijo1396 As Object
    Private prefijo667 As Object
    Private prefijo721 As Object
    Private prefijo763 As Object
    Private prefijo792 As Object
    Private prefijo860 As Object
    Private tabla636 As Object

    Private Function CrearXmlFacturaElectronica(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
