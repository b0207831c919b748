namespace netDxf { }
