' Les modules du programme (Hector, uPD765, AY...) sont partagés : les tests passent l'un après l'autre.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
