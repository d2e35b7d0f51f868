namespace Ralvero.Common.UI {
    using System;
    using System.ComponentModel;
    using System.ComponentModel.Design;
    using System.Drawing;
    using System.Windows.Forms.Design;

    /// <summary>
    /// Aiuta a mantenere visibile un controllo di selezione nella finestra di VS2008 anche quando il form viene
    /// ridotto in scala durante la modifica.
    /// </summary>
    internal class SelectorDesigner : ParentControlDesigner {

        /// <summary>
        /// Ottiene/Imposta una propriet&agrave; di comodo per gestire la
        /// visualizzazione del controllo di selezione.
        /// </summary>
        private bool CtlSelected { get; set; }

        /// <summary>
        /// Inizializza il designer associandogli il controllo di selezione.
        /// </summary>
        /// <param name="component"></param>
        public override void Initialize(IComponent component) {
            // Base initialization must run first, because it sets Component and the site that
            // GetService relies on.
            base.Initialize(component);

            var svc = (ISelectionService) GetService(typeof (ISelectionService));
            if (svc != null)
                svc.SelectionChanged += OnSelectionChanged;
        }

        /// <summary>
        /// Sgancia l'evento usato per mantenere il controllo di selezione
        /// sempre visibile all'interno del form in VS2008.
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing) {
            if (disposing) {
                // Unhooking here keeps the selection service from calling back into a disposed
                // designer.
                var svc = (ISelectionService) GetService(typeof (ISelectionService));
                if (svc != null)
                    svc.SelectionChanged -= OnSelectionChanged;
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Ascolta il cambio di selezione di altri controlli nel form sorgente per
        /// mantenere sempre visibile il controllo di selezione.
        /// </summary>
        /// <param name="sender">Il designer.</param>
        /// <param name="e">I parametri dell'evento contenenti le informazioni sul
        /// controllo selezionato nel form sorgente.</param>
        private void OnSelectionChanged(object sender, EventArgs e) {
            // Cleared first so that deselecting the control, or a missing selection service,
            // leaves hit testing off.
            CtlSelected = false;

            var svc = (ISelectionService) GetService(typeof (ISelectionService));
            if (svc == null) return;

            var components = svc.GetSelectedComponents();
            // Any position in a multiple selection counts.
            foreach (object component in components)
                if (component.Equals(Component))
                    CtlSelected = true;
        }

        /// <summary>
        /// Determina se il cursore del mouse si trova sopra all'area di trascinamento del controllo di selezione.
        /// </summary>
        /// <param name="point">Il punto di pixel dove spostato il puntatore del mouse.</param>
        /// <returns>True - Se il controllo di selezione &egrave; selezionato, false - altrimenti.</returns>
        protected override bool GetHitTest(Point point) {
            // Returning true makes the designer pass mouse input at this point to the control
            // itself instead of treating it as a designer drag, so the control reacts to clicks
            // only while it is part of the current selection.
            return CtlSelected;
        }

        /// <summary>
        /// Dice al controllo di selezione di disegnare se stesso
        /// quando il puntatore del mouse entra nella sua area.
        /// </summary>
        protected override void OnMouseEnter() {
            base.OnMouseEnter();

            var selector = Component as Selector;
            if (selector != null) selector.Draw();
        }
    }
}
