// Script of the header control (controles/general/cabecera.ascx): shows the version detail that the
// onclick of its labels hands over, in a list at the end of the page.

// Shows each label of campos with the value of detalle under the same key.
function mostrarEstadoVersion(detalle, campos) {
    var lineas = [];
    for (var clave in campos) {
        lineas.push(campos[clave] + ': ' + detalle[clave]);
    }
    mostrarLineasVersion(lineas);
}

// Shows the improvements of the releases newer than the installed one.
function mostrarMejoras(solicitudes) {
    mostrarLineasVersion(solicitudes);
}

function mostrarLineasVersion(lineas) {
    var lista = document.getElementById('detalleVersion');
    if (!lista) {
        lista = document.createElement('ul');
        lista.id = 'detalleVersion';
        document.body.appendChild(lista);
    }
    lista.innerHTML = '';
    lineas.forEach(function (linea) {
        var item = document.createElement('li');
        item.textContent = linea;
        lista.appendChild(item);
    });
}
