-- The tests' data: a company, a supplier with e-mail and one without, document ENF 2026 A 1 of
-- three lines (the first with a discount, a total of 1250.00) and document ENF 2026 A 2 of the supplier without e-mail,
-- without observations and with a line of quantity zero.
INSERT INTO Empresa VALUES ('Empresa Teste, Lda', 'Rua do Comprador 1', '4000-001', 'Porto', 'PT', '500000001', '5600000000001', 'encomendas@empresa.pt');

INSERT INTO Fornecedor VALUES
    (1, 'Fornecedor Um', 'Calle Mayor 2', '28001', 'Madrid', 'ES', 'B00000001', '8400000000001', 'vendas@fornecedor.es'),
    (2, 'Fornecedor Dois', 'Rua Dois 2', '1000-002', 'Lisboa', 'PT', '500000002', '5600000000002', '');

INSERT INTO Documento_Cab VALUES
    ('ENF', 2026, 'A', 1, '2026-11-30', 1, 'Entregar de manhã', 1240.50, 9.50, 0, 0),
    ('ENF', 2026, 'A', 2, '2026-12-01', 2, NULL, 10.00, 0, 0, 0);

INSERT INTO Documento_Lin VALUES
    ('ENF', 2026, 'A', 1, 2, 'ART002', NULL, 'Anilha 6mm', 10, 0.5, 5.00, NULL, 0, 0),
    ('ENF', 2026, 'A', 1, 1, 'ART001', '5601234567890', 'Parafuso M6', 4, 25, 90.00, 'UN', 10, 10.00),
    ('ENF', 2026, 'A', 1, 3, 'ART003', '5601234567906', 'Porca M6', 3, 1.5, 4.50, 'UN', 0, 0),
    ('ENF', 2026, 'A', 2, 1, 'ART001', '5601234567890', 'Parafuso M6', 1, 10, 10.00, 'UN', 0, 0),
    ('ENF', 2026, 'A', 2, 2, 'ART009', NULL, 'Amostra', 0, 0, 0, NULL, 0, 0);
