namespace System.Windows.Input.Test
{
    /// <summary>Sends one key press to an element as the keyboard would (key down, then key up).</summary>
    public static class SendKeys
    {
        public static void Send(UIElement target, Key key, ModifierKeys modifiers)
        {
            PresentationSource source = PresentationSource.FromVisual(target);
            if (source == null)
                return;
            foreach (RoutedEvent ev in new[] { Keyboard.PreviewKeyDownEvent, Keyboard.KeyDownEvent, Keyboard.PreviewKeyUpEvent, Keyboard.KeyUpEvent })
                target.RaiseEvent(new KeyEventArgs(Keyboard.PrimaryDevice, source, 0, key) { RoutedEvent = ev });
        }
    }
}
