' Los formularios de Mono no admiten que varias clases de prueba los abran a la vez en hilos distintos.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
