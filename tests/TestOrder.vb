' The test classes make Windows Forms, and Mono's drawing (libgdiplus with pango) is not safe from several threads at
' once (heap corruption seen when two classes ran side by side): the classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
