' プログラムのプロセス、計測器の代わり、./COMn を使うので、テストは 1 つずつ走らせる
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
