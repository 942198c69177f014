/* ole32.dll の代用（スタブ）: Windows の ole32.dll はこの環境にないため、Form1 が呼ぶ
   CoFreeUnusedLibraries だけを libole32.so として出す。COM のライブラリはここでは読み込まれないので、
   解放するものはなく、そのまま戻る。 */
void CoFreeUnusedLibraries(void)
{
}
